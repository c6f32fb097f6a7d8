/* Stand-in for the measuring software's native feature-licence library (HullLibrary.dll).
   Only the entry points on the licence check path of 010's HullLicenseHelper are here,
   and every one of them refuses: no key, setting or environment variable changes that. */
#include <stddef.h>

const char *Hull_GetSignature(const char *timeString) { (void)timeString; return NULL; }
int Hull_GetLastErrorCode(void) { return 9; }            /* InitializeFailed */
int Hull_ConfirmSignature(const char *signature) { (void)signature; return 69; } /* SecurityError */
int Hull_InitializeApplication2(const char *family, const char *description, const char *version, const char *parameters)
{ (void)family; (void)description; (void)version; (void)parameters; return 9; } /* InitializeFailed */
int Hull_GetFeatureAvailability(const char *feature, const char *version) { (void)feature; (void)version; return 0; }
int Hull_Cleanup(void) { return 8; }                     /* NotInitialized */
