/* Stand-in for the licence library license.dll (License.dll) that src/GARDENOR/frmMain.vb
   and frmTrial.vb declare. It always refuses: every check returns 0 and GetHash returns 0, so
   frmMain's CheckLicIsOk(k) Xor GetHash() and frmTrial's CheckWebLicIsOk(c) Xor GetHash() stay 0
   and never equal the accepted value; the licence and an activation are never valid. The name
   and number buffers are left as they come. Built by native.targets into license.so, mapped by
   003's App.config (dllmap i:license.dll). */

int CheckLicIsOk(int value) { (void)value; return 0; }
int CheckWebLicIsOk(int value) { (void)value; return 0; }
int GetHash(void) { return 0; }
int GetLockNo(void) { return 0; }
int OpenWebLicForm(int param) { (void)param; return 0; }
int GetUserName(char *userName) { (void)userName; return 0; }
int GetUserNameEx(char *userName, int length) { (void)userName; (void)length; return 0; }
int GetLicenseNumber(char *licenseNumber, int length) { (void)licenseNumber; (void)length; return 0; }
