/* Stand-in for TUSBCNE1.DLL, the Windows driver of the two-channel USB encoder counter.
   No hardware is behind it: it keeps the settings and the counts of devices 0 to 3 in memory,
   so that the declarations in src/TUSBCNE1.vb can be called on this machine. Every call
   returns 0 on success, and -1, changing nothing, when the device is not open or an argument
   lies outside what the declarations' comments allow. */
#include <stdint.h>

typedef struct {
	unsigned char a, b, z, out1, out2, mode1, mode2, eventtype, multiple, minlim, maxlim, runstop;
	int32_t count;
} Channel;

static int opened[4];
static Channel channels[4][2];

/* The channel that a call names, or 0 when the device is not open or ch is not 0 or 1. */
static Channel *channel(int16_t id, unsigned char ch)
{
	if (id < 0 || id > 3 || !opened[id] || ch > 1) return 0;
	return &channels[id][ch];
}

int16_t Tusbs03cne1_Device_Open(int16_t id)
{
	int16_t valid = 0;
	if (id < 0 || id > 3) return -1;
	opened[id] = 1;
	for (int i = 0; i < 4; i++) valid += opened[i];
	return valid;
}

void Tusbs03cne1_Device_Close(int16_t id)
{
	for (int i = 0; i < 4; i++)
		if (id == -1 || id == i) opened[i] = 0;
}

int16_t Tusbs03cne1_InputInverter(int16_t id, unsigned char ch, unsigned char A, unsigned char B, unsigned char Z)
{
	Channel *c = channel(id, ch);
	if (!c || A > 1 || B > 1 || Z > 1) return -1;
	c->a = A; c->b = B; c->z = Z;
	return 0;
}

int16_t Tusbs03cne1_OutputInverter(int16_t id, unsigned char ch, unsigned char OUT1, unsigned char OUT2)
{
	Channel *c = channel(id, ch);
	if (!c || OUT1 > 1 || OUT2 > 1) return -1;
	c->out1 = OUT1; c->out2 = OUT2;
	return 0;
}

int16_t Tusbs03cne1_OutputMode(int16_t id, unsigned char ch, unsigned char MODE1, unsigned char MODE2)
{
	Channel *c = channel(id, ch);
	if (!c) return -1;
	c->mode1 = MODE1; c->mode2 = MODE2;
	return 0;
}

int16_t Tusbs03cne1_SelClearEvent(int16_t id, unsigned char ch, unsigned char eventtype)
{
	Channel *c = channel(id, ch);
	if (!c || eventtype > 7) return -1;
	c->eventtype = eventtype;
	return 0;
}

int16_t Tusbs03cne1_SelMultiplier(int16_t id, unsigned char ch, unsigned char multiple)
{
	Channel *c = channel(id, ch);
	if (!c || (multiple != 1 && multiple != 2 && multiple != 4)) return -1;
	c->multiple = multiple;
	return 0;
}

int16_t Tusbs03cne1_SetLimitter(int16_t id, unsigned char ch, unsigned char minlim, unsigned char maxlim)
{
	Channel *c = channel(id, ch);
	if (!c || minlim > 1 || maxlim > 1) return -1;
	c->minlim = minlim; c->maxlim = maxlim;
	return 0;
}

int16_t Tusbs03cne1_WritePresetData(int16_t id, unsigned char ch, int32_t *data)
{
	Channel *c = channel(id, ch);
	if (!c) return -1;
	c->count = *data;
	return 0;
}

int16_t Tusbs03cne1_ForcedClear(int16_t id, unsigned char ch)
{
	Channel *c = channel(id, ch);
	if (!c) return -1;
	c->count = 0;
	return 0;
}

int16_t Tusbs03cne1_RunStop(int16_t id, unsigned char ch, unsigned char runstop)
{
	Channel *c = channel(id, ch);
	if (!c || runstop > 1) return -1;
	c->runstop = runstop;
	return 0;
}

/* A count below 0 is kept in two's complement, so it carries bit 27, the minus mark. */
int16_t Tusbs03cne1_ReadCountCh(int16_t id, unsigned char ch, int32_t *data, unsigned char *dir)
{
	Channel *c = channel(id, ch);
	if (!c) return -1;
	*data = c->count;
	*dir = c->count < 0;
	return 0;
}

int16_t Tusbs03cne1_ReadCount(int16_t id, int32_t *data, unsigned char *dir)
{
	if (!channel(id, 0)) return -1;
	for (unsigned char ch = 0; ch < 2; ch++)
		Tusbs03cne1_ReadCountCh(id, ch, &data[ch], &dir[ch]);
	return 0;
}
