#include "alrevia.h"
void adtest_process_started(Device *d, int n) { (void)d; (void)n; }
void adtest_step(Device *d) { (void)d; }
