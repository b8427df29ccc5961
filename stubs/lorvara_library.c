/*
 * Stand-in of the vendor DSP library: replaces LORVARA_Library.dll, the FFT, signal
 * processing and bitmap drawing library that CALRIVIK and IxmeVia call. Written from those
 * callers; the FFT itself is handed on to FFTW (single precision).
 *
 * FFT buffers and plans are handed out as small integer handles (1, 2, ...), indexes into a
 * table, because the form keeps them in 32-bit Integers.
 *
 * Numberings (as the form's lists use them):
 *   window:        0 rectangular, 1 Hanning, 2 Hamming, 3 Blackman;
 *   normalization: 0 peak amplitude, 1 RMS amplitude, 2 power, each relative to full scale.
 */
#include <fftw3.h>
#include <math.h>
#include <stdint.h>
#include <stdlib.h>

/* ---- handle table -------------------------------------------------------------------- */

struct handle {
    float *buffer;       /* a buffer from Malloc_FFT ... */
    size_t floats;
    fftwf_plan plan;     /* ... or a plan */
};

static struct handle *handles;   /* handles[h - 1] belongs to handle h */
static int num_handles;

static int new_handle(void)
{
    for (int i = 0; i < num_handles; i++)
        if (!handles[i].buffer && !handles[i].plan) return i + 1;
    struct handle *grown = realloc(handles, (num_handles + 16) * sizeof *handles);
    if (!grown) return 0;
    handles = grown;
    for (int i = num_handles; i < num_handles + 16; i++)
        handles[i] = (struct handle){ NULL, 0, NULL };
    num_handles += 16;
    return num_handles - 15;
}

/* The buffer of handle h if it holds at least floats floats, else NULL. */
static float *buffer_of(int64_t h, size_t floats)
{
    if (h < 1 || h > num_handles || !handles[h - 1].buffer) return NULL;
    return handles[h - 1].floats >= floats ? handles[h - 1].buffer : NULL;
}

static void free_handle(int64_t h)
{
    if (h < 1 || h > num_handles) return;
    struct handle *e = &handles[h - 1];
    if (e->plan) fftwf_destroy_plan(e->plan);
    if (e->buffer) fftwf_free(e->buffer);
    *e = (struct handle){ NULL, 0, NULL };
}

/* ---- FFT ----------------------------------------------------------------------------- */

int Malloc_FFT(int floats)
{
    if (floats <= 0) return 0;
    int h = new_handle();
    if (!h) return 0;
    float *b = fftwf_malloc((size_t)floats * sizeof(float));
    if (!b) return 0;
    for (int i = 0; i < floats; i++) b[i] = 0;
    handles[h - 1].buffer = b;
    handles[h - 1].floats = (size_t)floats;
    return h;
}

static int plan_handle(fftwf_plan p)
{
    if (!p) return 0;
    int h = new_handle();
    if (!h) { fftwf_destroy_plan(p); return 0; }
    handles[h - 1].plan = p;
    return h;
}

/* Real-to-complex plan of length n from buffer in (n floats) to out (n/2+1 complex). */
int Initialize_FFT_R2C(int n, int64_t in, int64_t out, int measure)
{
    float *i = buffer_of(in, (size_t)n), *o = buffer_of(out, (size_t)n + 2);
    if (n <= 0 || !i || !o) return 0;
    unsigned flags = measure ? FFTW_MEASURE : FFTW_ESTIMATE;
    return plan_handle(fftwf_plan_dft_r2c_1d(n, i, (fftwf_complex *)o, flags));
}

static int plan_c2c(int n, int64_t in, int64_t out, int sign)
{
    float *i = buffer_of(in, 2 * (size_t)n), *o = buffer_of(out, 2 * (size_t)n);
    if (n <= 0 || !i || !o) return 0;
    return plan_handle(fftwf_plan_dft_1d(n, (fftwf_complex *)i, (fftwf_complex *)o, sign,
                                         FFTW_ESTIMATE));
}

int Initialize_FFT_C2C_Forward(int n, int64_t in, int64_t out)
{
    return plan_c2c(n, in, out, FFTW_FORWARD);
}

int Initialize_FFT_C2C_Backward(int n, int64_t in, int64_t out)
{
    return plan_c2c(n, in, out, FFTW_BACKWARD);
}

int Execute_FFT(int plan)
{
    if (plan < 1 || plan > num_handles || !handles[plan - 1].plan) return -1;
    fftwf_execute(handles[plan - 1].plan);
    return 0;
}

/* Frees plans before buffers; handles of 0 are skipped. */
int Finalize_FFT(int64_t plan, int64_t forward, int64_t backward, int64_t in,
                 int64_t in_complex, int64_t out)
{
    free_handle(plan);
    free_handle(forward);
    free_handle(backward);
    free_handle(in);
    free_handle(in_complex);
    free_handle(out);
    return 0;
}

/* ---- DSP settings -------------------------------------------------------------------- */

static int raw_length;           /* samples per record, before zero-padding */
static float rate_mhz;
static int norm_method;
static double full_scale = 1.0;  /* amplitude of a full-scale sine, in codes */
static int window_type;          /* chosen with DSP_FFTWindowFunction */

/* The window, cached for one type and length. */
static float *window;
static int window_len, window_kind = -1;

/* What the last load applied: the window type (0 without window) and the sum of weights. */
static int loaded_window;
static double loaded_gain;

int DSP_Initialize(int fft_len, int raw_len, float sampling_rate_mhz)
{
    (void)fft_len;               /* each call passes its own FFT length */
    raw_length = raw_len;
    rate_mhz = sampling_rate_mhz;
    return 0;
}

int DSP_FFTNormalzationMethod(int method, int fft_len, int max_data_value)
{
    if (method < 0 || method > 2) return -1;
    (void)fft_len;
    norm_method = method;
    full_scale = max_data_value > 0 ? max_data_value / 2.0 : 1.0;
    return 0;
}

int DSP_FFTWindowFunction(int type)
{
    if (type < 0 || type > 3) return -1;
    window_type = type;
    return 0;
}

int DSP_Finalize(void)
{
    free(window);
    window = NULL;
    window_len = 0;
    window_kind = -1;
    return 0;
}

static const float *get_window(int type, int n)
{
    if (window && window_kind == type && window_len == n) return window;
    float *w = realloc(window, (size_t)n * sizeof *w);
    if (!w) return NULL;
    window = w;
    window_kind = type;
    window_len = n;
    for (int i = 0; i < n; i++) {
        double x = 2.0 * M_PI * i / n;
        switch (type) {
        case 1: w[i] = (float)(0.5 - 0.5 * cos(x)); break;
        case 2: w[i] = (float)(0.54 - 0.46 * cos(x)); break;
        case 3: w[i] = (float)(0.42 - 0.5 * cos(x) + 0.08 * cos(2.0 * x)); break;
        default: w[i] = 1.0f;
        }
    }
    return w;
}

/* Copies length samples into buffer in, windowed if asked, and zero-pads to n. */
int FFT_LoadInputFromShortArray_Real(int n, int64_t in, int length, const int16_t *samples,
                                     int apply_window)
{
    float *b = buffer_of(in, (size_t)n);
    if (!b || n <= 0 || length < 0) return -1;
    if (length > n) length = n;

    const float *w = apply_window && length > 0 ? get_window(window_type, length) : NULL;
    double gain = 0;
    for (int i = 0; i < length; i++) {
        double wi = w ? w[i] : 1.0;
        b[i] = (float)(samples[i] * wi);
        gain += wi;
    }
    for (int i = length; i < n; i++) b[i] = 0;

    loaded_window = w ? window_type : 0;
    loaded_gain = gain;
    return 0;
}

/*
 * Writes n/2 intensities from the complex output of an n-point real FFT: the amplitude of
 * each bin relative to a full-scale sine (corrected for the window's coherent gain), then
 * as RMS or power if so chosen, never below 1e-8 (-160 dB). With measure set it also gives
 * the strongest non-DC peak's frequency (MHz), phase (degrees) and SNR (dB).
 */
int DSP_CalculateFFTIntensity(float *intensity, int out, int n, float *max, int measure,
                              float *freq_mhz, float *phase_deg, float *snr_db)
{
    const float *c = buffer_of(out, (size_t)n + 2);
    if (!c || n < 2) return -1;
    int bins = n / 2;
    double gain = loaded_gain > 0 ? loaded_gain : raw_length > 0 ? raw_length : n;

    *max = 0;
    for (int k = 0; k < bins; k++) {
        double mag = hypot(c[2 * k], c[2 * k + 1]);
        double v = (k == 0 ? 1.0 : 2.0) * mag / gain / full_scale;
        if (norm_method == 1) v /= sqrt(2.0);
        if (norm_method == 2) v *= v;
        if (v < 1e-8) v = 1e-8;
        intensity[k] = (float)v;
        if (intensity[k] > *max) *max = intensity[k];
    }

    if (!measure) return 0;
    *freq_mhz = *phase_deg = *snr_db = 0;

    /* half-width in bins of the window's main lobe, wider when the input was zero-padded */
    static const double lobe[4] = { 1, 2, 2, 3 };
    int samples = raw_length > 0 && raw_length < n ? raw_length : n;
    int half = (int)ceil(lobe[loaded_window] * n / samples);

    int peak = -1;
    double peak_power = -1;
    for (int k = half + 1; k < bins; k++) {
        double p = (double)c[2 * k] * c[2 * k] + (double)c[2 * k + 1] * c[2 * k + 1];
        if (p > peak_power) { peak_power = p; peak = k; }
    }
    if (peak < 0) return 0;

    /* parabolic interpolation on the log magnitudes of the peak and its neighbours */
    double delta = 0;
    if (peak + 1 < bins) {
        double a = log(hypot(c[2 * peak - 2], c[2 * peak - 1]) + 1e-20);
        double b = log(hypot(c[2 * peak], c[2 * peak + 1]) + 1e-20);
        double d = log(hypot(c[2 * peak + 2], c[2 * peak + 3]) + 1e-20);
        double denom = a - 2 * b + d;
        if (denom < 0) delta = 0.5 * (a - d) / denom;
        if (delta > 0.5) delta = 0.5;
        if (delta < -0.5) delta = -0.5;
    }
    *freq_mhz = (float)((peak + delta) * rate_mhz / n);
    *phase_deg = (float)(atan2(c[2 * peak + 1], c[2 * peak]) * 180.0 / M_PI);

    double signal = 0, noise = 0;
    for (int k = half + 1; k < bins; k++) {
        double p = (double)c[2 * k] * c[2 * k] + (double)c[2 * k + 1] * c[2 * k + 1];
        if (abs(k - peak) <= half) signal += p;
        else noise += p;
    }
    *snr_db = (float)(10.0 * log10(signal / (noise > 0 ? noise : 1e-30)));
    return 0;
}

/* Element-wise mean of num lines of length floats; averaged may be the same array as many. */
int DSP_AverageFFTIntensity(float *averaged, const float *many, int length, int num)
{
    if (length <= 0 || num <= 0) return -1;
    for (int j = 0; j < length; j++) {
        double sum = 0;
        for (int i = 0; i < num; i++) sum += many[(size_t)i * length + j];
        averaged[j] = (float)(sum / num);   /* only many[j] shares this place, already read */
    }
    return 0;
}

/* Sample-wise mean of num records of length samples. */
int DSP_AverageRawSignal(int16_t *averaged, const int16_t *signal, int length, int num)
{
    if (length <= 0 || num <= 0) return -1;
    for (int j = 0; j < length; j++) {
        long sum = 0;
        for (int i = 0; i < num; i++) sum += signal[(size_t)i * length + j];
        averaged[j] = (int16_t)lround((double)sum / num);
    }
    return 0;
}

/*
 * Reads record id's running number back from one DMA transfer as the card writes it: each
 * record is length x adcs samples and then its extra points, the first two of which hold the
 * number (low word, high word). data points at the start of the transfer.
 */
int DSP_GetRecordNumFromCardData(uint32_t *record_no, int id, const int16_t *data,
                                 int display_line, int transfer_points, int length, int adcs,
                                 int extra_points)
{
    (void)display_line;
    int64_t at = (int64_t)id * ((int64_t)length * adcs + extra_points) + (int64_t)length * adcs;
    if (id < 0 || extra_points < 2 || at + 1 >= transfer_points) { *record_no = 0; return -1; }
    *record_no = (uint16_t)data[at] | (uint32_t)(uint16_t)data[at + 1] << 16;
    return 0;
}

/* ---- drawing into a 24-bit bottom-up DIB ---------------------------------------------
 * Pixel (x, y) is at byte y * scan + 3 * x, in the order blue, green, red; row 0 is the
 * bottom row. Points outside width x height are skipped.
 */

static void put_pixel(uint8_t *bits, int scan, int64_t x, int64_t y, uint8_t r, uint8_t g,
                      uint8_t b)
{
    uint8_t *p = bits + (size_t)y * scan + (size_t)x * 3;
    p[0] = b;
    p[1] = g;
    p[2] = r;
}

void DIB_Clear(uint8_t *bits, int width, int height, int scan, uint8_t r, uint8_t g, uint8_t b)
{
    if (!bits) return;
    for (int y = 0; y < height; y++)
        for (int x = 0; x < width; x++) put_pixel(bits, scan, x, y, r, g, b);
}

/*
 * Bresenham's line from (x1, y1) to (x2, y2), both ends included. Step i along the major
 * axis sits at minor offset round(i * minor / major), so the loop can start and stop at the
 * bitmap's edges and stays short however far outside the ends lie.
 */
void DIB_Line(uint8_t *bits, int width, int height, int scan, int x1, int y1, int x2, int y2,
              uint8_t r, uint8_t g, uint8_t b)
{
    if (!bits || width <= 0 || height <= 0) return;
    int64_t dx = llabs((int64_t)x2 - x1), dy = llabs((int64_t)y2 - y1);
    int sx = x2 < x1 ? -1 : 1, sy = y2 < y1 ? -1 : 1;
    int x_major = dx >= dy;
    int64_t steps = x_major ? dx : dy, minor = x_major ? dy : dx;
    int64_t start = x_major ? x1 : y1, size = x_major ? width : height;
    int dir = x_major ? sx : sy;

    /* steps whose major coordinate lies inside the bitmap */
    int64_t first = dir > 0 ? -start : start - (size - 1);
    int64_t last = dir > 0 ? size - 1 - start : start;
    if (first < 0) first = 0;
    if (last > steps) last = steps;

    for (int64_t i = first; i <= last; i++) {
        int64_t offset = steps ? (int64_t)(((__int128)2 * i * minor + steps) / (2 * steps)) : 0;
        int64_t x = x_major ? x1 + sx * i : x1 + sx * offset;
        int64_t y = x_major ? y1 + sy * offset : y1 + sy * i;
        if (x >= 0 && x < width && y >= 0 && y < height) put_pixel(bits, scan, x, y, r, g, b);
    }
}
