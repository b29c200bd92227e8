/* Stand-in for the Windows dial-up call InternetDial of Wininet.dll, for Mono on Linux.
   There is no modem or dial-up connection here: a named connection counts as dialled and
   gets the next connection number; an empty name is refused as Windows does. */
#define ERROR_SUCCESS 0
#define ERROR_INVALID_PARAMETER 87

static int last_connection;

int InternetDial(void *hwndParent, const char *lpszConnectoid, int dwFlags, int *lpdwConnection, int dwReserved)
{
    if (lpszConnectoid == 0 || lpszConnectoid[0] == 0)
        return ERROR_INVALID_PARAMETER;
    *lpdwConnection = ++last_connection;
    return ERROR_SUCCESS;
}
