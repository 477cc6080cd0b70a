/*
 * Stand-in for the Windows-only native star reader that UCAC4Utils.cs calls through
 * [DllImport("AWBUCAC4.dll")]. It is built with gcc into libAWBUCAC4.so beside astro.exe
 * (astro.csproj, target BuildUCAC4Reader), where Mono's DllImport finds it.
 *
 * GetStars reads the UCAC4 catalogue in its own binary format from the folder `path`:
 *  - zone files z001 .. z900: zone n holds the stars with declination from -90 + (n - 1) * 0.2
 *    to -90 + n * 0.2 degrees, sorted by RA, in 78-byte little-endian records; the fields read
 *    here are ra (bytes 1-4, int32, mas), spd (5-8, int32, mas south pole distance), magm
 *    (9-10, int16, millimag UCAC model magnitude), maga (11-12, int16, millimag UCAC aperture
 *    magnitude) and the APASS V magnitude (49-50, int16, millimag); 20000 means no magnitude.
 *  - u4index.asc: one line per zone and 0.25-degree RA bin (1440 bins a zone), giving n0 (the
 *    number of stars in the zone before the bin), nn (the stars in the bin), the zone and the bin.
 * It finds the stars in the box of searchHeight degrees of declination by searchWidth degrees
 * on the sky centred on ra, dec (degrees), writes one 40-character record per star into result,
 * RA and Dec in degrees, the APASS V magnitude (blank when the star has none) and the UCAC
 * magnitude, "%12.7f %12.7f %6.3f %6.3f\n", and returns the number of stars. Only that one
 * layout exists, so format is not read. result must hold 40 characters a star and a terminator.
 */
#include <math.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define NZONES 900
#define NBINS 1440
#define RECLEN 78
#define NOMAG 20000

static long le32(const unsigned char *b) { return (long)(int)(b[0] | b[1] << 8 | b[2] << 16 | (unsigned)b[3] << 24); }
static int le16(const unsigned char *b) { return (short)(b[0] | b[1] << 8); }

static FILE *openIn(const char *path, const char *name)
{
    char full[1024];
    size_t n = strlen(path);
    int sep = n > 0 && (path[n - 1] == '/' || path[n - 1] == '\\');
    snprintf(full, sizeof full, "%s%s%s", path, sep ? "" : "/", name);
    return fopen(full, "rb");
}

static int zoneOf(double dec)
{
    int z = (int)floor((dec + 90.0) / 0.2) + 1;
    return z < 1 ? 1 : z > NZONES ? NZONES : z;
}

int GetStars(float ra, float dec, float searchHeight, float searchWidth, const char *path, int format, char *result)
{
    double dec1 = dec - searchHeight / 2.0, dec2 = dec + searchHeight / 2.0;
    double halfRA, lo[2], hi[2];
    int nIntervals, z1 = zoneOf(dec1), z2 = zoneOf(dec2), count = 0;
    long (*n0)[NBINS], (*nn)[NBINS];
    char line[128];
    FILE *idx;
    (void)format;

    /* The RA half width grows with 1 / cos(dec); a box that reaches a pole takes every RA. */
    halfRA = dec1 <= -90.0 || dec2 >= 90.0 ? 180.0 : searchWidth / 2.0 / cos(dec * M_PI / 180.0);
    if (halfRA >= 180.0) {
        nIntervals = 1; lo[0] = 0.0; hi[0] = 360.0;
    } else if (ra - halfRA < 0.0) {
        nIntervals = 2; lo[0] = 0.0; hi[0] = ra + halfRA; lo[1] = ra - halfRA + 360.0; hi[1] = 360.0;
    } else if (ra + halfRA >= 360.0) {
        nIntervals = 2; lo[0] = ra - halfRA; hi[0] = 360.0; lo[1] = 0.0; hi[1] = ra + halfRA - 360.0;
    } else {
        nIntervals = 1; lo[0] = ra - halfRA; hi[0] = ra + halfRA;
    }

    idx = openIn(path, "u4index.asc");
    if (idx == NULL)
        return -1;
    n0 = calloc((size_t)(z2 - z1 + 1), sizeof *n0);
    nn = calloc((size_t)(z2 - z1 + 1), sizeof *nn);
    while (fgets(line, sizeof line, idx) != NULL) {
        long a, b;
        int zn, j;
        if (sscanf(line, "%ld %ld %d %d", &a, &b, &zn, &j) == 4 && zn >= z1 && zn <= z2 && j >= 1 && j <= NBINS) {
            n0[zn - z1][j - 1] = a;
            nn[zn - z1][j - 1] = b;
        }
    }
    fclose(idx);

    result[0] = '\0';
    for (int z = z1; z <= z2; z++) {
        char name[8];
        FILE *zf;
        snprintf(name, sizeof name, "z%03d", z);
        zf = openIn(path, name);
        if (zf == NULL)
            continue;
        for (int k = 0; k < nIntervals; k++) {
            /* The bins of an interval are consecutive, so their records are one run. */
            int b1 = (int)(lo[k] / 0.25), b2 = (int)(hi[k] / 0.25);
            long first, total = 0;
            unsigned char rec[RECLEN];
            if (b2 > NBINS - 1)
                b2 = NBINS - 1;
            first = n0[z - z1][b1];
            for (int j = b1; j <= b2; j++)
                total += nn[z - z1][j];
            if (total == 0 || fseek(zf, first * RECLEN, SEEK_SET) != 0)
                continue;
            for (long r = 0; r < total && fread(rec, RECLEN, 1, zf) == 1; r++) {
                double sRA = le32(rec) / 3600000.0, sDec = le32(rec + 4) / 3600000.0 - 90.0;
                int magm = le16(rec + 8), maga = le16(rec + 10), apassV = le16(rec + 48);
                char out[48], vMag[8] = "      ";
                if (sRA < lo[k] || sRA >= hi[k] || sDec < dec1 || sDec > dec2)
                    continue;
                if (apassV != NOMAG)
                    snprintf(vMag, sizeof vMag, "%6.3f", apassV / 1000.0);
                snprintf(out, sizeof out, "%12.7f %12.7f %6s %6.3f\n", sRA, sDec, vMag, (magm != NOMAG ? magm : maga) / 1000.0);
                memcpy(result + (size_t)count * 40, out, 40);
                count++;
            }
        }
        fclose(zf);
    }
    result[(size_t)count * 40] = '\0';
    free(n0);
    free(nn);
    return count;
}
