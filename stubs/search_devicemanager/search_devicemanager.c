/* Stand-in for search_devicemanager.dll: searchComName(name) gives the number n of the port
   COMn that the device manager names name, -1 where there is none (see ../ports.h). */
#include "../ports.h"

int searchComName(const char *comName)
{
    char path[4096];
    return port_find(comName, -1, path, sizeof path);
}
