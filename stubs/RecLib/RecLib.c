/* libRecLib.so: stand-in for the disc recorder library RecLib.dll. There is no recorder here:
 * only the two functions the program calls (003 Interface.JudgeDisc) exist, and both report
 * failure (1 would mean ready / success). */
int Rec_IsDeviceReady(void) { return 0; }
int Rec_GetDiscInfoEx(int *isBlank, int *isWriteable, int *discType, unsigned long long *remain)
{
    if (isBlank) *isBlank = 0;
    if (isWriteable) *isWriteable = 0;
    if (discType) *discType = 0;
    if (remain) *remain = 0;
    return 0;
}
