/* Stand-in for intercom.DLL and InterComChal.dll, the outside expert engine that the program
   calls through getfile2 with the herd file's path (Form_CALL_DLL, Form_CALL_DLL_Regie, Form_TAR).
   The engine is not to be had: this plain stand-in lets the call return, with an empty reply
   (which Form_CALL_DLL_Regie reads as "Ok"). DorvaVex.vbproj builds it into libintercom.so next
   to DorvaVex.exe, and the dllmap lines of App.config send both library names to it under Mono. */
#include <stdlib.h>

/* Declare Unicode ... As String: the path comes in and the reply goes out as UTF-16 strings,
   and Mono frees the reply with free(), so it is a new allocation. */
unsigned short *getfile2(const unsigned short *classname)
{
    unsigned short *reponse = malloc(sizeof *reponse);

    (void)classname;
    if (reponse != NULL)
        reponse[0] = 0;
    return reponse;
}
