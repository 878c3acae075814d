/* Stands in for dld.dll: crystal drive level dependency. From the admittance G + jB measured at
 * F1 and F2 for each drive level it computes the resonance resistance CI and the frequency shift. */
#include <complex.h>

/* re/im hold n points of the converted trace (a Y conversion: G + jB in siemens), F1 then F2 for
 * each level; CI (ohm) and dF (Hz, resonance minus cfreq) get one value per level. The reactance
 * is taken as linear in frequency between F1 and F2. */
int DldCalc(int n, double cfreq, double f1, double f2, const float *re, const float *im, float *ci, float *df)
{
    if (n < 2 || f1 == f2) return -1;
    for (int k = 0; k < n / 2; k++) {
        double complex y1 = re[2 * k] + I * im[2 * k], y2 = re[2 * k + 1] + I * im[2 * k + 1];
        if (y1 == 0 || y2 == 0) return -1;
        double complex z1 = 1 / y1, z2 = 1 / y2;
        double x1 = cimag(z1), x2 = cimag(z2);
        ci[k] = (float)((creal(z1) + creal(z2)) / 2);
        df[k] = (float)(x1 == x2 ? 0 : f1 - x1 * (f2 - f1) / (x2 - x1) - cfreq);
    }
    return 0;
}
