/*
 * Stand-in for the native licence library cryp2007.dll, which can't be had here.
 * Built as libcryp2007.so, which Mono loads beside GeneralFileMerge.exe for
 * Declare ... Lib "cryp2007.dll". It holds no licence and never grants one:
 * IsLicensed, CheckActivationCode and SetTransferCode answer 0; LicenseCheck and
 * UsersCheck answer 1 so that the start reaches the activation dialog; GetRuns
 * answers 0; the calls whose result the program ignores answer 1.
 */
short SetGlobals(short pkey, const char *str) { return 1; }
short SetTrialSettings(short w, short x, short y, short z) { return 1; }
short SetModuleMask(short x) { return 1; }
short ResetControlFile(void) { return 1; }
short SetActivationCode(const char *acode) { return 1; }
short UsersUpdate(void) { return 1; }
short LicenseCheck(short x) { return 1; }
short UsersCheck(void) { return 1; }
short IsLicensed(short x) { return 0; }
short CheckActivationCode(short x) { return 0; }
short SetTransferCode(short x) { return 0; }
short GetRuns(void) { return 0; }
