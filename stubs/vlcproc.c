/* Stand-in for the licence library (vlcproc.dll / vlcproc64.dll) that MicrocosmAPI calls.
   It holds only the two calls the program makes, and both always refuse: an unlicensed copy
   shows the licence error and ends. It makes and accepts no key. */

#define CM_NOT_PROTECTED 88

int CM_CheckProtection(int options)
{
    (void)options;
    return CM_NOT_PROTECTED;
}

int CM_GetExpiryDate(int *expiry)
{
    (void)expiry;
    return CM_NOT_PROTECTED;
}
