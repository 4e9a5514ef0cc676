/*
 * Stand-in for search_devicemanager.dll, the Windows device-manager search that
 * simulation_Load asks for a "USB Serial Port" to choose between full and
 * evaluation mode. No such device search exists here, so this stand-in finds no
 * device: it always answers -1 and leaves the name alone, and the program runs
 * in evaluation mode. Built by src/pblock.vbproj as libsearch_devicemanager.so.
 */
int searchComName(void **comName)
{
    (void)comName;
    return -1;
}
