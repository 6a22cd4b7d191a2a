/* Stand-in for the licence key library Sdbci10.dll, which is not to be had here.
   It has no key behind it: WZKEY930 always refuses (-1) and leaves the buffer untouched. */
int WZKEY930(int a1, int a2, int b, char *buffer, int a3)
{
    (void)a1; (void)a2; (void)b; (void)buffer; (void)a3;
    return -1;
}
