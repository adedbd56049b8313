/* libRecLib.so: stand-in for the disc recorder library RecLib.dll. A device can't be had here: it
 * presents one recorder, ready, holding a blank writable disc. Only the two functions the program
 * calls (Utility's Interface.JudgeDisc) exist; 1 means ready / success. */
int Rec_IsDeviceReady(void) { return 1; }
int Rec_GetDiscInfoEx(int *isBlank, int *isWriteable, int *discType, unsigned long long *remain)
{
    if (isBlank) *isBlank = 1;
    if (isWriteable) *isWriteable = 1;
    if (discType) *discType = 0;                 /* the type codes are not known here; the code never checks it */
    if (remain) *remain = 4707319808ULL;         /* a blank single-layer DVD-R, in bytes */
    return 1;
}
