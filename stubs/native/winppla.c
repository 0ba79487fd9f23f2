/* Stands in for the Argox label printer library WINPPLA.DLL that Argoxprint.vb declares
   (Argoxprint.vb:20-31). Nothing reaches a printer: each call is recorded, with its arguments,
   as one line in the file named by the environment variable CS_DEVICE_LOG (see devlog.h), e.g.
     A_Prn_Barcode(16, 40, 1, 'E', 2, 1, 60, 'N', 1, "6901234567892") -> 0
   Functions return 0, the library's "no error".
   Built by .ci/run: gcc -shared -fPIC -O2 -o libwinppla.so winppla.c
   and mapped by the dllmap in ClientShare.dll.config (dll="WINPPLA.DLL"). */
#include "devlog.h"

#define REC_INTS(name, fmt, ...) FILE *f = rec_open(name); if (f) fprintf(f, fmt, __VA_ARGS__); return rec_end(f, 0)

int A_CreatePrn(int selection, const char *filename)
{
    FILE *f = rec_open("A_CreatePrn");
    if (f) { fprintf(f, "%d, ", selection); rec_str(f, filename); }
    return rec_end(f, 0);
}

void A_ClosePrn(void) { rec_end(rec_open("A_ClosePrn"), 0); }
void A_Clear_Memory(void) { rec_end(rec_open("A_Clear_Memory"), 0); }
void A_Set_Gap(int gap) { FILE *f = rec_open("A_Set_Gap"); if (f) fprintf(f, "%d", gap); rec_end(f, 0); }
int A_Set_Cutting(int cutting) { REC_INTS("A_Set_Cutting", "%d", cutting); }
int A_Set_Darkness(int darkness) { REC_INTS("A_Set_Darkness", "%d", darkness); }
int A_Set_Backfeed(int back) { REC_INTS("A_Set_Backfeed", "%d", back); }
int A_Set_LabelVer(int centiInch) { REC_INTS("A_Set_LabelVer", "%d", centiInch); }
int A_Set_DebugDialog(int nEnable) { REC_INTS("A_Set_DebugDialog", "%d", nEnable); }
int A_Print_Out(int width, int height, int copies, int amount) { REC_INTS("A_Print_Out", "%d, %d, %d, %d", width, height, copies, amount); }

int A_Prn_Text_TrueType(int x, int y, int FSize, const char *FType, int Fspin, int FWeight, int FItalic,
                        int FUnline, int FStrikeOut, const char *id_name, const char *data, int mem_mode)
{
    FILE *f = rec_open("A_Prn_Text_TrueType");
    if (f) {
        fprintf(f, "%d, %d, %d, ", x, y, FSize); rec_str(f, FType);
        fprintf(f, ", %d, %d, %d, %d, %d, ", Fspin, FWeight, FItalic, FUnline, FStrikeOut);
        rec_str(f, id_name); fputs(", ", f); rec_str(f, data); fprintf(f, ", %d", mem_mode);
    }
    return rec_end(f, 0);
}

int A_Prn_Barcode(int x, int y, int ori, char type, int narrow, int width, int height, char mode, int numeric, const char *data)
{
    FILE *f = rec_open("A_Prn_Barcode");
    if (f) {
        fprintf(f, "%d, %d, %d, '%c', %d, %d, %d, '%c', %d, ", x, y, ori, type, narrow, width, height, mode, numeric);
        rec_str(f, data);
    }
    return rec_end(f, 0);
}
