/* Stand-in for the USB licence dongle library "lc" (Declare ... Lib "lc" in mdl_vpe.9.vb).
   A dongle is a device that cannot be had here: this library behaves as if no dongle were
   plugged in. Every call fails with LC_FIND_DEVICE_FAILED; it holds no key and passes no serial. */
#define LC_FIND_DEVICE_FAILED 2

int LC_open(int vendor, int index, int *handle) { (void)vendor; (void)index; *handle = 0; return LC_FIND_DEVICE_FAILED; }
int LC_close(int handle) { (void)handle; return LC_FIND_DEVICE_FAILED; }
int LC_passwd(int handle, int flag, const char *passwd) { (void)handle; (void)flag; (void)passwd; return LC_FIND_DEVICE_FAILED; }
int LC_read(int handle, int block, unsigned char *buffer) { (void)handle; (void)block; (void)buffer; return LC_FIND_DEVICE_FAILED; }
int LC_write(int handle, int block, unsigned char *buffer) { (void)handle; (void)block; (void)buffer; return LC_FIND_DEVICE_FAILED; }
int LC_get_hardware_info(int handle, void *info) { (void)handle; (void)info; return LC_FIND_DEVICE_FAILED; }
