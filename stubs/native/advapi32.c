/* Stand-in for the Windows security calls of advapi32.dll that enable the shutdown privilege,
   built as libadvapi32.so: each call writes one line to the call log and succeeds. */
#include <stdint.h>
#include "stublog.h"

typedef struct {
    uint32_t PrivilegeCount;
    uint32_t LuidLowPart;
    int32_t LuidHighPart;
    uint32_t Attributes;
} TOKEN_PRIVILEGES;

/* The privilege's locally unique id, as Windows gives it for SeShutdownPrivilege. */
#define SE_SHUTDOWN_LUID 19

int OpenProcessToken(void *ProcessHandle, uint32_t DesiredAccess, void **TokenHandle)
{
    stub_log("advapi32.OpenProcessToken %u", DesiredAccess);
    *TokenHandle = (void *)1;
    return 1;
}

int LookupPrivilegeValueA(const char *lpSystemName, const char *lpName, int64_t *lpLuid)
{
    stub_log("advapi32.LookupPrivilegeValueA %s %s", lpSystemName ? lpSystemName : "(local)", lpName);
    *lpLuid = SE_SHUTDOWN_LUID;
    return 1;
}

int AdjustTokenPrivileges(void *TokenHandle, int DisableAllPrivileges, TOKEN_PRIVILEGES *NewState,
                          uint32_t BufferLength, void *PreviousState, uint32_t *ReturnLength)
{
    stub_log("advapi32.AdjustTokenPrivileges %d %u %u %u", DisableAllPrivileges, NewState->PrivilegeCount,
             NewState->LuidLowPart, NewState->Attributes);
    return 1;
}
