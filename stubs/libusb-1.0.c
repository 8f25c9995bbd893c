/*
 * Stand-in for libusb-1.0 (Debian libusb-1.0-0) with one programmer plugged in.
 *
 * Built as stubs/bin/libusb-1.0.so.0 by test.sh / start.sh and put first on LD_LIBRARY_PATH,
 * so FieldProgramer.libProgrammerUSB loads it in place of the real library. It exports only
 * the libusb functions libProgrammerUSB calls, with libusb's types and error codes. The one
 * device it lists looks like a programmer to libProgrammerUSB (vendor 0x1209, product 0x0001,
 * one interface with bulk IN 0x81 and bulk OUT 0x02). Claiming that interface connects to the
 * stand-in device over TCP at 127.0.0.1, port $FENNORIA_AIR_PORT (50000 when unset, as the
 * stand-in device); bulk OUT bytes go to it, bulk IN bytes come from it, each transfer within
 * its timeout (0 = no limit).
 */
#include <errno.h>
#include <netinet/in.h>
#include <netinet/tcp.h>
#include <poll.h>
#include <stdint.h>
#include <stdlib.h>
#include <string.h>
#include <sys/socket.h>
#include <sys/time.h>
#include <sys/types.h>
#include <arpa/inet.h>
#include <unistd.h>

#define API __attribute__((visibility("default")))

enum {
	LIBUSB_SUCCESS = 0, LIBUSB_ERROR_IO = -1, LIBUSB_ERROR_INVALID_PARAM = -2,
	LIBUSB_ERROR_NO_DEVICE = -4, LIBUSB_ERROR_NOT_FOUND = -5, LIBUSB_ERROR_TIMEOUT = -7,
	LIBUSB_ERROR_NO_MEM = -11
};

struct libusb_device_descriptor {
	uint8_t bLength, bDescriptorType;
	uint16_t bcdUSB;
	uint8_t bDeviceClass, bDeviceSubClass, bDeviceProtocol, bMaxPacketSize0;
	uint16_t idVendor, idProduct, bcdDevice;
	uint8_t iManufacturer, iProduct, iSerialNumber, bNumConfigurations;
};
struct libusb_endpoint_descriptor {
	uint8_t bLength, bDescriptorType, bEndpointAddress, bmAttributes;
	uint16_t wMaxPacketSize;
	uint8_t bInterval, bRefresh, bSynchAddress;
	const unsigned char *extra;
	int extra_length;
};
struct libusb_interface_descriptor {
	uint8_t bLength, bDescriptorType, bInterfaceNumber, bAlternateSetting, bNumEndpoints;
	uint8_t bInterfaceClass, bInterfaceSubClass, bInterfaceProtocol, iInterface;
	const struct libusb_endpoint_descriptor *endpoint;
	const unsigned char *extra;
	int extra_length;
};
struct libusb_interface {
	const struct libusb_interface_descriptor *altsetting;
	int num_altsetting;
};
struct libusb_config_descriptor {
	uint8_t bLength, bDescriptorType;
	uint16_t wTotalLength;
	uint8_t bNumInterfaces, bConfigurationValue, iConfiguration, bmAttributes, MaxPower;
	const struct libusb_interface *interface;
	const unsigned char *extra;
	int extra_length;
};

typedef struct libusb_context { int users; } libusb_context;
typedef struct libusb_device { int bus, port; } libusb_device;
typedef struct libusb_device_handle { libusb_device *dev; int sock; } libusb_device_handle;

#define EP_IN 0x81
#define EP_OUT 0x02
#define MAX_PACKET 64

static libusb_context default_ctx;
static libusb_device programmer = { 1, 1 };
static const char *strings[] = { NULL, "stand-in", "programmer stand-in", "0000000001" };

static const struct libusb_endpoint_descriptor endpoints[2] = {
	{ 7, 5, EP_IN, 2, MAX_PACKET, 0, 0, 0, NULL, 0 },
	{ 7, 5, EP_OUT, 2, MAX_PACKET, 0, 0, 0, NULL, 0 },
};
static const struct libusb_interface_descriptor altsetting = { 9, 4, 0, 0, 2, 0xFF, 0, 0, 0, endpoints, NULL, 0 };
static const struct libusb_interface interfaces = { &altsetting, 1 };

API int libusb_init(libusb_context **ctx)
{
	libusb_context *c = ctx ? calloc(1, sizeof *c) : &default_ctx;
	if (!c)
		return LIBUSB_ERROR_NO_MEM;
	c->users++;
	if (ctx)
		*ctx = c;
	return LIBUSB_SUCCESS;
}

API void libusb_exit(libusb_context *ctx)
{
	if (ctx && ctx != &default_ctx)
		free(ctx);
	else if (default_ctx.users > 0)
		default_ctx.users--;
}

API ssize_t libusb_get_device_list(libusb_context *ctx, libusb_device ***list)
{
	(void)ctx;
	*list = calloc(2, sizeof **list);
	if (!*list)
		return LIBUSB_ERROR_NO_MEM;
	(*list)[0] = &programmer;
	return 1;
}

API void libusb_free_device_list(libusb_device **list, int unref_devices)
{
	(void)unref_devices;
	free(list);
}

API int libusb_get_device_descriptor(libusb_device *dev, struct libusb_device_descriptor *desc)
{
	(void)dev;
	*desc = (struct libusb_device_descriptor){ 18, 1, 0x0200, 0, 0, 0, MAX_PACKET,
		0x1209, 0x0001, 0x0100, 1, 2, 3, 1 };
	return LIBUSB_SUCCESS;
}

API uint8_t libusb_get_bus_number(libusb_device *dev)
{
	return (uint8_t)dev->bus;
}

API int libusb_get_port_numbers(libusb_device *dev, uint8_t *port_numbers, int len)
{
	if (len < 1)
		return LIBUSB_ERROR_INVALID_PARAM;
	port_numbers[0] = (uint8_t)dev->port;
	return 1;
}

API int libusb_open(libusb_device *dev, libusb_device_handle **handle)
{
	libusb_device_handle *h = calloc(1, sizeof *h);
	if (!h)
		return LIBUSB_ERROR_NO_MEM;
	h->dev = dev;
	h->sock = -1;
	*handle = h;
	return LIBUSB_SUCCESS;
}

API int libusb_release_interface(libusb_device_handle *h, int interface_number)
{
	if (interface_number != 0 || h->sock < 0)
		return LIBUSB_ERROR_NOT_FOUND;
	shutdown(h->sock, SHUT_RDWR);
	close(h->sock);
	h->sock = -1;
	return LIBUSB_SUCCESS;
}

API void libusb_close(libusb_device_handle *h)
{
	if (!h)
		return;
	if (h->sock >= 0)
		libusb_release_interface(h, 0);
	free(h);
}

API int libusb_get_string_descriptor_ascii(libusb_device_handle *h, uint8_t index, unsigned char *data, int length)
{
	(void)h;
	if (index < 1 || index > 3)
		return LIBUSB_ERROR_INVALID_PARAM;
	int n = (int)strlen(strings[index]);
	if (n > length - 1)
		n = length - 1;
	memcpy(data, strings[index], n);
	data[n] = 0;
	return n;
}

API int libusb_get_active_config_descriptor(libusb_device *dev, struct libusb_config_descriptor **config)
{
	(void)dev;
	struct libusb_config_descriptor *c = calloc(1, sizeof *c);
	if (!c)
		return LIBUSB_ERROR_NO_MEM;
	*c = (struct libusb_config_descriptor){ 9, 2, 9 + 9 + 7 + 7, 1, 1, 0, 0x80, 50, &interfaces, NULL, 0 };
	*config = c;
	return LIBUSB_SUCCESS;
}

API void libusb_free_config_descriptor(struct libusb_config_descriptor *config)
{
	free(config);
}

/* Claiming the interface plugs the programmer's pipe into the stand-in device. */
API int libusb_claim_interface(libusb_device_handle *h, int interface_number)
{
	if (interface_number != 0)
		return LIBUSB_ERROR_NOT_FOUND;
	if (h->sock >= 0)
		return LIBUSB_SUCCESS;
	const char *port = getenv("FENNORIA_AIR_PORT");
	if (!port || !*port)
		port = "50000"; /* the stand-in device's default */
	if (atoi(port) <= 0 || atoi(port) > 65535)
		return LIBUSB_ERROR_NO_DEVICE;
	struct sockaddr_in sa = { .sin_family = AF_INET, .sin_port = htons((uint16_t)atoi(port)) };
	inet_pton(AF_INET, "127.0.0.1", &sa.sin_addr);
	int s = socket(AF_INET, SOCK_STREAM | SOCK_CLOEXEC, 0);
	if (s < 0)
		return LIBUSB_ERROR_IO;
	if (connect(s, (struct sockaddr *)&sa, sizeof sa) != 0) {
		close(s);
		return LIBUSB_ERROR_NO_DEVICE;
	}
	int one = 1;
	setsockopt(s, IPPROTO_TCP, TCP_NODELAY, &one, sizeof one);
	h->sock = s;
	return LIBUSB_SUCCESS;
}

static long long now_ms(void)
{
	struct timeval tv;
	gettimeofday(&tv, NULL);
	return (long long)tv.tv_sec * 1000 + tv.tv_usec / 1000;
}

/* Waits for the socket within what is left of the transfer's timeout: 1 ready, 0 timed out. */
static int wait_ready(int sock, short events, unsigned int timeout, long long start)
{
	for (;;) {
		int left = -1;
		if (timeout) {
			long long l = start + timeout - now_ms();
			left = l > 0 ? (int)l : 0;
		}
		struct pollfd p = { sock, events, 0 };
		int r = poll(&p, 1, left);
		if (r > 0)
			return 1;
		if (r == 0)
			return 0;
		if (errno != EINTR)
			return 1; /* let the following recv/send report the error */
	}
}

API int libusb_bulk_transfer(libusb_device_handle *h, unsigned char endpoint, unsigned char *data,
			     int length, int *transferred, unsigned int timeout)
{
	long long start = now_ms();
	int done = 0;
	if (transferred)
		*transferred = 0;
	if (!h || length < 0 || (endpoint != EP_IN && endpoint != EP_OUT))
		return LIBUSB_ERROR_INVALID_PARAM;
	if (h->sock < 0)
		return LIBUSB_ERROR_IO;
	if (endpoint == EP_IN) {
		/* One IN transfer delivers what the device has sent so far, up to length. */
		if (!wait_ready(h->sock, POLLIN, timeout, start))
			return LIBUSB_ERROR_TIMEOUT;
		ssize_t n;
		do
			n = recv(h->sock, data, (size_t)length, 0);
		while (n < 0 && errno == EINTR);
		if (n <= 0)
			return LIBUSB_ERROR_NO_DEVICE;
		if (transferred)
			*transferred = (int)n;
		return LIBUSB_SUCCESS;
	}
	while (done < length) {
		if (!wait_ready(h->sock, POLLOUT, timeout, start)) {
			if (transferred)
				*transferred = done;
			return LIBUSB_ERROR_TIMEOUT;
		}
		ssize_t n = send(h->sock, data + done, (size_t)(length - done), MSG_NOSIGNAL | MSG_DONTWAIT);
		if (n < 0 && (errno == EINTR || errno == EAGAIN || errno == EWOULDBLOCK))
			continue;
		if (n < 0) {
			if (transferred)
				*transferred = done;
			return LIBUSB_ERROR_NO_DEVICE;
		}
		done += (int)n;
	}
	if (transferred)
		*transferred = done;
	return LIBUSB_SUCCESS;
}
