/* Stand-in for Windows' ole32.dll, which this machine does not have: only CoRegisterMessageFilter,
   the one call that src/OleMessageFilter.vb makes. There is no COM here, so registering or revoking
   a message filter always succeeds and hands back no earlier filter. */
int CoRegisterMessageFilter(void *newFilter, void **oldFilter)
{
    if (oldFilter)
        *oldFilter = 0;
    return 0; /* S_OK */
}
