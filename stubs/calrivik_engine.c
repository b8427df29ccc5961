/*
 * Stand-in of the card: replaces CALRIVIKEngine.dll, the driver library of the PCIe
 * data-acquisition card with its arbitrary waveform generator, so that CALRIVIK runs on a
 * machine without the card. Written from the calls in CALRIVIK/src (APIs.vb and its
 * callers). It is not a model of the hardware: it keeps what it is told, reads it back and
 * hands out plausible data.
 *
 * Two cards are present:
 *   card 0: model 8, 4 ADCs (inputs A to D), 2 generator channels, 75 MHz, 12 bit, 2000 mV;
 *   card 1: model 5, 1 ADC with 4 selectable inputs, no generator, 50 MHz, 14 bit, 1000 mV.
 * Input k carries generator channel k when that channel exists and is on, else a sine of
 * its own. Samples are signed codes centred on 0 with a little noise.
 *
 * Generator waveform types: 0 sine, 1 square, 2 triangle, 3 sawtooth, 4 pulse, 5 DC.
 * Return values: 0 for success, -1 for a bad argument or no open card.
 */
#include <math.h>
#include <stdint.h>
#include <time.h>

#define NUM_CARDS 2
#define NUM_INPUTS 4
#define NUM_RATES 8
#define MAX_AWG 2
#define MAX_RECORD_LENGTH 65536
#define FRAME_NS 30000000LL          /* one new frame every 30 ms */
#define DMA_TRANSFER_POINTS 65536    /* points in one DMA transfer */
#define MAX_DMA_TRANSFERS 16         /* transfers per bandwidth test: 2 to 16 */
#define DMA_EXTRA_POINTS 4           /* per record: running number (low, high word), 0, 0 */
#define NUM_REGISTERS 256

struct card {
    int model, adcs, awg_channels;
    float max_rate_mhz, range_mv;
    int codes;
    unsigned n_coupling, n_termination, n_gain, n_attenuation;
    int vendor, device, bus, slot, function, irq;
    uint64_t bar0, bar0_size, bar2, bar2_size;
};

static const struct card cards[NUM_CARDS] = {
    { 8, 4, 2, 75.0f, 2000.0f, 4096, 2, 2, 3, 2,
      0x1172, 0x0754, 3, 0, 0, 16, 0xF7E00000u, 0x10000, 0xF7C00000u, 0x200000 },
    { 5, 1, 0, 50.0f, 1000.0f, 16384, 1, 2, 2, 1,
      0x1172, 0x0504, 4, 0, 0, 17, 0xF7A00000u, 0x10000, 0xF7800000u, 0x200000 },
};

struct generator {
    int type, on;
    float amplitude, offset, phase, duty;
    double frequency;
};

static const struct card *card;      /* the open card, or NULL */
static uint32_t record_length, record_number, trigger, rate_id, input_channel;
static uint32_t coupling[NUM_INPUTS], termination[NUM_INPUTS], gain[NUM_INPUTS],
    attenuation[NUM_INPUTS];
static struct generator gen[MAX_AWG];
static uint64_t awg_sync_sample;     /* sample at which the generators last restarted */

static int running;
static int64_t start_ns, next_frame_ns, last_dma_ns;
static uint64_t sample_pos;          /* running sample counter: time goes on across records */
static uint64_t frames, records;
static uint32_t dma_record_no;       /* running record number written into DMA records */
static uint16_t dma_transfers = 2;   /* transfer count last reported by DAQ_GetDMAInfo */
static uint32_t record_counters[4], led_code;
static int debug_counter;
static uint32_t noise_state = 0x12345678u;

static struct { int used; int32_t address; uint32_t value; } registers[NUM_REGISTERS];

static int64_t now_ns(void)
{
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    return (int64_t)ts.tv_sec * 1000000000LL + ts.tv_nsec;
}

static double rate_mhz(uint32_t id)
{
    return card->max_rate_mhz / (double)(1u << id);
}

/* Noise of -2..+2 codes from a small xorshift generator. */
static int noise(void)
{
    noise_state ^= noise_state << 13;
    noise_state ^= noise_state >> 17;
    noise_state ^= noise_state << 5;
    return (int)(noise_state % 5) - 2;
}

/* Generator output in volts at the given position (0..1) within its period. */
static double generator_volts(const struct generator *g, double pos)
{
    double a = g->amplitude / 2.0;
    switch (g->type) {
    case 0: return g->offset + a * sin(2.0 * M_PI * pos);
    case 1: return g->offset + (pos < g->duty ? a : -a);
    case 2: return g->offset + a * (pos < 0.5 ? 4.0 * pos - 1.0 : 3.0 - 4.0 * pos);
    case 3: return g->offset + a * (2.0 * pos - 1.0);
    case 4: return g->offset + (pos < g->duty ? g->amplitude : 0.0);
    default: return g->offset;
    }
}

/* Signed ADC code of input k at sample n (at the current sampling rate). */
static int16_t sample_code(int k, uint64_t n)
{
    double fs = rate_mhz(rate_id) * 1e6, volts;

    if (k < card->awg_channels && gen[k].on) {
        const struct generator *g = &gen[k];
        double cycles = g->frequency / fs * (double)(n - awg_sync_sample) + g->phase / (2.0 * M_PI);
        volts = generator_volts(g, cycles - floor(cycles));
    } else {
        /* a sine of its own: about (k + 1) cycles per 64 samples, detuned a little so that
           successive records show it at a moving phase */
        double f = (k + 1) * fs / 64.0 * 1.013;
        volts = (0.3 - 0.05 * k) * sin(2.0 * M_PI * f / fs * (double)n);
    }

    double code = volts * 1000.0 / card->range_mv * card->codes + noise();
    double lim = card->codes / 2;
    if (code > lim - 1) code = lim - 1;
    if (code < -lim) code = -lim;
    return (int16_t)lrint(code);
}

/* ---- system and device --------------------------------------------------------------- */

int DAQ_CheckSystem(int *device_num)
{
    *device_num = NUM_CARDS;
    return 0;
}

int DAQ_GetDeviceModel(int id, int *model)
{
    if (id < 0 || id >= NUM_CARDS) { *model = 0; return -1; }
    *model = cards[id].model;
    return 0;
}

int DAQ_GetDeviceInfo(int id, int *vendor, int *device, int *bus, int *slot, int *function,
                      int *irq)
{
    if (id < 0 || id >= NUM_CARDS) return -1;
    const struct card *c = &cards[id];
    *vendor = c->vendor; *device = c->device; *bus = c->bus;
    *slot = c->slot; *function = c->function; *irq = c->irq;
    return 0;
}

int GetDeviceInfo(int *card_num, int *vendor, int *device, int *bus, int *slot, int *function,
                  int *irq)
{
    *card_num = NUM_CARDS;
    if (!card) return -1;
    return DAQ_GetDeviceInfo((int)(card - cards), vendor, device, bus, slot, function, irq);
}

int GetDeviceResource(uint64_t *bar0, uint64_t *bar0_size, uint64_t *bar2, uint64_t *bar2_size)
{
    if (!card) return -1;
    *bar0 = card->bar0; *bar0_size = card->bar0_size;
    *bar2 = card->bar2; *bar2_size = card->bar2_size;
    return 0;
}

int DAQ_OpenDevice(int id)
{
    if (id < 0 || id >= NUM_CARDS) return -1;
    card = &cards[id];
    record_length = 4096;
    record_number = 4;
    trigger = rate_id = input_channel = 0;
    for (int k = 0; k < NUM_INPUTS; k++)
        coupling[k] = termination[k] = gain[k] = attenuation[k] = 0;
    for (int k = 0; k < MAX_AWG; k++)
        gen[k] = (struct generator){ 0, 0, 0.1f, 0.0f, 0.0f, 0.5f, 1e6 };
    running = 0;
    sample_pos = awg_sync_sample = 0;
    frames = records = 0;
    last_dma_ns = now_ns();
    return 0;
}

int DAQ_CloseDevice(void)
{
    running = 0;
    card = NULL;
    return 0;
}

/* ---- acquisition settings ------------------------------------------------------------ */

int DAQ_ConfigAcquisition(uint32_t length, uint32_t number)
{
    if (!card) return -1;
    int ok = length >= 1 && length <= MAX_RECORD_LENGTH && number >= 1;
    record_length = length < 1 ? 1 : length > MAX_RECORD_LENGTH ? MAX_RECORD_LENGTH : length;
    record_number = number < 1 ? 1 : number;
    return ok ? 0 : -1;
}

int DAQ_GetRecordLength(uint32_t *v) { *v = card ? record_length : 0; return card ? 0 : -1; }
int DAQ_GetRecordNumber(uint32_t *v) { *v = card ? record_number : 0; return card ? 0 : -1; }
int DAQ_GetMaxRecordLength(uint32_t *v) { *v = MAX_RECORD_LENGTH; return 0; }
int DAQ_GetADCNumber(uint32_t *v) { *v = card ? (uint32_t)card->adcs : 0; return card ? 0 : -1; }

int DAQ_SetInputChannel(uint32_t ch)
{
    if (!card || ch >= NUM_INPUTS) return -1;
    input_channel = ch;
    return 0;
}

int DAQ_SetTrigger(uint32_t t)
{
    if (!card || t > 2) return -1;
    trigger = t;
    return 0;
}

int DAQ_GetTrigger(uint32_t *t) { *t = trigger; return card ? 0 : -1; }

int DAQ_SetSamplingRate(uint32_t id)
{
    if (!card || id >= NUM_RATES) return -1;
    rate_id = id;
    return 0;
}

uint32_t DAQ_GetSamplingRate(uint32_t *id, float *mhz)
{
    if (!card) { *id = 0; *mhz = 0; return (uint32_t)-1; }
    *id = rate_id;
    *mhz = (float)rate_mhz(rate_id);
    return 0;
}

/* Rate of index id and the number of rates; an invalid id gives the maximum rate. */
int DAQ_CheckSamplingRates(int id, float *mhz, uint32_t *count)
{
    if (!card) { *count = 0; return -1; }
    *count = NUM_RATES;
    *mhz = (float)rate_mhz(id >= 0 && id < NUM_RATES ? (uint32_t)id : 0);
    return id >= 0 && id < NUM_RATES ? 0 : -1;
}

/* Per-channel settings: each keeps a value below its count. */
static int set_setting(uint32_t *table, uint32_t ch, uint32_t value, unsigned count)
{
    if (!card || ch >= NUM_INPUTS || value >= count) return -1;
    table[ch] = value;
    return 0;
}

static int get_setting(const uint32_t *table, uint32_t ch, uint32_t *value)
{
    if (!card || ch >= NUM_INPUTS) { *value = 0; return -1; }
    *value = table[ch];
    return 0;
}

int DAQ_SetCoupling(uint32_t ch, uint32_t v)
{ return set_setting(coupling, ch, v, card ? card->n_coupling : 0); }
int DAQ_GetCoupling(uint32_t ch, uint32_t *v) { return get_setting(coupling, ch, v); }
int DAQ_GetCouplingNumber(uint32_t *n) { *n = card ? card->n_coupling : 0; return card ? 0 : -1; }

int DAQ_SetTermination(uint32_t ch, uint32_t v)
{ return set_setting(termination, ch, v, card ? card->n_termination : 0); }
int DAQ_GetTermination(uint32_t ch, uint32_t *v) { return get_setting(termination, ch, v); }
int DAQ_GetTerminationNumber(uint32_t *n)
{ *n = card ? card->n_termination : 0; return card ? 0 : -1; }

int DAQ_SetGain(uint32_t ch, uint32_t v)
{ return set_setting(gain, ch, v, card ? card->n_gain : 0); }
int DAQ_GetGain(uint32_t ch, uint32_t *v) { return get_setting(gain, ch, v); }
int DAQ_GetGainNumber(uint32_t *n) { *n = card ? card->n_gain : 0; return card ? 0 : -1; }

int DAQ_SetAttenuation(uint32_t ch, uint32_t v)
{ return set_setting(attenuation, ch, v, card ? card->n_attenuation : 0); }
int DAQ_GetAttenuation(uint32_t ch, uint32_t *v) { return get_setting(attenuation, ch, v); }
int DAQ_GetAttenuationNumber(uint32_t *n)
{ *n = card ? card->n_attenuation : 0; return card ? 0 : -1; }

int DAQ_GetVerticalInfo(float *range_mv, int *codes)
{
    if (!card) { *range_mv = 0; *codes = 0; return -1; }
    *range_mv = card->range_mv;
    *codes = card->codes;
    return 0;
}

/* ---- acquisition --------------------------------------------------------------------- */

int DAQ_StartAcquisition(void)
{
    if (!card) return -1;
    running = 1;
    start_ns = now_ns();
    next_frame_ns = start_ns + FRAME_NS;
    frames = records = 0;
    return 0;
}

int DAQ_StopAcquisition(void)
{
    running = 0;
    return 0;
}

int DAQ_NewDataFrameAvailable(void)
{
    return running && now_ns() >= next_frame_ns;
}

/*
 * Fills record_length x record_number samples into each buffer. A model with one ADC fills
 * only a (from the selected input): b, c and d then point at single temporaries.
 */
int DAQ_GetLatestFrame(int16_t *a, int16_t *b, int16_t *c, int16_t *d)
{
    int16_t *buf[NUM_INPUTS] = { a, b, c, d };
    if (!card) return -1;

    for (uint32_t r = 0; r < record_number; r++) {
        for (int ch = 0; ch < card->adcs; ch++) {
            int input = card->adcs == 1 ? (int)input_channel : ch;
            int16_t *out = buf[ch] + (size_t)r * record_length;
            for (uint32_t i = 0; i < record_length; i++)
                out[i] = sample_code(input, sample_pos + i);
        }
        sample_pos += record_length;
    }

    frames++;
    records += record_number;
    debug_counter++;
    int64_t now = now_ns();
    next_frame_ns += FRAME_NS;
    if (next_frame_ns < now) next_frame_ns = now;
    return 0;
}

int DAQ_CheckDMA(uint64_t *n_records, uint64_t *n_frames, float *mb_per_sec)
{
    double seconds = (now_ns() - start_ns) / 1e9;
    double bytes = (double)records * record_length * 2.0 * (card ? card->adcs : 0);
    *n_records = records;
    *n_frames = frames;
    *mb_per_sec = seconds > 0 ? (float)(bytes / seconds / 1e6) : 0.0f;
    return card ? 0 : -1;
}

/* The form passes the first of its debug values and shows them in debug mode: a running
   counter, then the LED code last set. */
int DAQ_GetDebugValue(int *v)
{
    v[0] = debug_counter;
    v[1] = (int)led_code;
    return 0;
}

int DAQ_SetRecordCounters(uint32_t d1, uint32_t d2, uint32_t d3, uint32_t d4)
{
    record_counters[0] = d1; record_counters[1] = d2;
    record_counters[2] = d3; record_counters[3] = d4;
    dma_record_no = d1;      /* the DMA records count on from the first counter */
    return 0;
}

int DAQ_SetLEDCode(uint32_t code)
{
    led_code = code;
    return 0;
}

int DAQ_Calibration_DCOffset(void) { return 0; }
int DAQ_Calibration_VerticalScale(void) { return 0; }

/* Vpp, mean and RMS in volts of length samples, with the open card's scale. */
int DAQ_MeasureSignal(const int16_t *s, int length, float *vpp, float *vavg, float *vrms)
{
    *vpp = *vavg = *vrms = 0;
    if (!card || length <= 0) return -1;
    double volts_per_code = card->range_mv / 1000.0 / card->codes;
    int lo = s[0], hi = s[0];
    double sum = 0, sum2 = 0;
    for (int i = 0; i < length; i++) {
        if (s[i] < lo) lo = s[i];
        if (s[i] > hi) hi = s[i];
        sum += s[i];
        sum2 += (double)s[i] * s[i];
    }
    *vpp = (float)((hi - lo) * volts_per_code);
    *vavg = (float)(sum / length * volts_per_code);
    *vrms = (float)(sqrt(sum2 / length) * volts_per_code);
    return 0;
}

/* ---- DMA bandwidth test --------------------------------------------------------------
 * A transfer holds whole records laid end to end, from its first point on, then mid-scale
 * padding. A record is record_length points per ADC (ADC after ADC) followed by
 * DMA_EXTRA_POINTS points: the record's running number, low word then high word, then 0s.
 * Samples are raw offset-binary codes 0..codes-1. The transfer size does not depend on the
 * settings, because the form asks for it before it configures the acquisition. There is one
 * transfer per record number (2 to 16), so that each display line has its transfer; the test
 * fills as many as DAQ_GetDMAInfo last reported, which is what the form sized its buffer by.
 */

static uint32_t dma_record_points(void)
{
    return record_length * (uint32_t)card->adcs + DMA_EXTRA_POINTS;
}

int DAQ_GetDMATransferPoints(uint32_t *n)
{
    *n = DMA_TRANSFER_POINTS;
    return 0;
}

int DAQ_GetDMAInfo(uint16_t *extra_points, uint16_t *record_num_words, uint16_t *transfers)
{
    *extra_points = DMA_EXTRA_POINTS;
    *record_num_words = 2;
    uint32_t n = record_number;
    if (n < 2) n = 2;
    if (n > MAX_DMA_TRANSFERS) n = MAX_DMA_TRANSFERS;
    dma_transfers = (uint16_t)n;
    *transfers = dma_transfers;
    return 0;
}

int DAQ_GetRecordNumInMem(uint32_t *n)
{
    *n = card ? DMA_TRANSFER_POINTS / dma_record_points() : 0;
    return card ? 0 : -1;
}

/* Writes the next record (cut to room points if longer) and returns the points written. */
static uint32_t write_dma_record(int16_t *p, uint32_t room)
{
    uint32_t used = 0;
    int half = card->codes / 2;
    int16_t extra[DMA_EXTRA_POINTS] = { (int16_t)(dma_record_no & 0xFFFF),
                                        (int16_t)(dma_record_no >> 16), 0, 0 };

    for (int ch = 0; ch < card->adcs; ch++) {
        int input = card->adcs == 1 ? (int)input_channel : ch;
        for (uint32_t i = 0; i < record_length && used < room; i++)
            p[used++] = (int16_t)(sample_code(input, sample_pos + i) + half);
    }
    for (int e = 0; e < DMA_EXTRA_POINTS && used < room; e++)
        p[used++] = extra[e];
    sample_pos += record_length;
    dma_record_no++;
    return used;
}

int DAQ_DMABandwidthTest(int16_t *data, float *mb_per_sec)
{
    if (!card) { *mb_per_sec = 0; return -1; }
    uint32_t rec_points = dma_record_points();

    for (int t = 0; t < dma_transfers; t++) {
        int16_t *p = data + (size_t)t * DMA_TRANSFER_POINTS;
        uint32_t used = 0;
        do
            used += write_dma_record(p + used, DMA_TRANSFER_POINTS - used);
        while (DMA_TRANSFER_POINTS - used >= rec_points);
        while (used < DMA_TRANSFER_POINTS)
            p[used++] = (int16_t)(card->codes / 2);
    }

    int64_t now = now_ns();
    double seconds = (now - last_dma_ns) / 1e9;
    last_dma_ns = now;
    double bytes = 2.0 * dma_transfers * DMA_TRANSFER_POINTS;
    *mb_per_sec = seconds > 0 ? (float)(bytes / seconds / 1e6) : 0.0f;
    debug_counter++;
    return 0;
}

/* ---- registers: a small table keyed by address -------------------------------------- */

static int find_register(int32_t address, int create)
{
    for (int i = 0; i < NUM_REGISTERS; i++)
        if (registers[i].used && registers[i].address == address) return i;
    if (!create) return -1;
    for (int i = 0; i < NUM_REGISTERS; i++)
        if (!registers[i].used) {
            registers[i].used = 1;
            registers[i].address = address;
            registers[i].value = 0;
            return i;
        }
    return -1;
}

int WriteMemory32(int32_t address, uint32_t data)
{
    int i = card ? find_register(address, 1) : -1;
    if (i < 0) return -1;
    registers[i].value = data;
    return 0;
}

int WriteMemory16(int32_t address, uint16_t data)
{
    return WriteMemory32(address, data);
}

int ReadMemory32(int32_t address, uint32_t *data)
{
    int i = card ? find_register(address, 0) : -1;
    *data = i < 0 ? 0 : registers[i].value;
    return card ? 0 : -1;
}

int ReadMemory16(int32_t address, uint16_t *data)
{
    uint32_t v;
    int status = ReadMemory32(address, &v);
    *data = (uint16_t)v;
    return status;
}

/* ---- arbitrary waveform generator ---------------------------------------------------- */

static struct generator *generator(int ch)
{
    return card && ch >= 0 && ch < card->awg_channels ? &gen[ch] : NULL;
}

int AWG_GetChannelNum(int *n)
{
    *n = card ? card->awg_channels : 0;
    return card ? 0 : -1;
}

int AWG_SetWaveformType(int ch, int type)
{
    struct generator *g = generator(ch);
    if (!g || type < 0 || type > 5) return -1;
    g->type = type;
    return 0;
}

int AWG_GetWaveformType(int ch, int *type)
{
    struct generator *g = generator(ch);
    if (!g) return -1;
    *type = g->type;
    return 0;
}

int AWG_SetAmplitude(int ch, float v)
{ struct generator *g = generator(ch); if (!g) return -1; g->amplitude = v; return 0; }
int AWG_GetAmplitude(int ch, float *v)
{ struct generator *g = generator(ch); if (!g) return -1; *v = g->amplitude; return 0; }
int AWG_SetOffset(int ch, float v)
{ struct generator *g = generator(ch); if (!g) return -1; g->offset = v; return 0; }
int AWG_GetOffset(int ch, float *v)
{ struct generator *g = generator(ch); if (!g) return -1; *v = g->offset; return 0; }
int AWG_SetPhase(int ch, float radians)
{ struct generator *g = generator(ch); if (!g) return -1; g->phase = radians; return 0; }
int AWG_GetPhase(int ch, float *radians)
{ struct generator *g = generator(ch); if (!g) return -1; *radians = g->phase; return 0; }
int AWG_SetDutycycle(int ch, float fraction)
{ struct generator *g = generator(ch); if (!g) return -1; g->duty = fraction; return 0; }
int AWG_GetDutycycle(int ch, float *fraction)
{ struct generator *g = generator(ch); if (!g) return -1; *fraction = g->duty; return 0; }
int AWG_SetFrequency(int ch, double hz)
{ struct generator *g = generator(ch); if (!g) return -1; g->frequency = hz; return 0; }
int AWG_GetFrequency(int ch, double *hz)
{ struct generator *g = generator(ch); if (!g) return -1; *hz = g->frequency; return 0; }

int AWG_EnableOutput(int ch, int on)
{
    struct generator *g = generator(ch);
    if (!g) return -1;
    g->on = on != 0;
    return 0;
}

/* Restarts every channel at its set phase from the present sample on. */
int AWG_SyncAllChannels(void)
{
    if (!card) return -1;
    awg_sync_sample = sample_pos;
    return 0;
}
