/* Part of the stand-in for the framework's DataReceived (see lanzador.cs): turns the start of a
 * compiled method into a jump to another one. */
#include <stdint.h>
#include <string.h>
#include <sys/mman.h>
#include <unistd.h>

int desviar(unsigned char *origen, void *destino)
{
    uintptr_t pagina = (uintptr_t)origen & ~((uintptr_t)sysconf(_SC_PAGESIZE) - 1);
#if defined(__x86_64__)
    unsigned char salto[14] = {0xFF, 0x25, 0, 0, 0, 0}; /* jmp [rip+0] */
    memcpy(salto + 6, &destino, 8);
#elif defined(__aarch64__)
    unsigned char salto[16] = {0x50, 0, 0, 0x58, 0x00, 0x02, 0x1F, 0xD6}; /* ldr x16, #8; br x16 */
    memcpy(salto + 8, &destino, 8);
#endif
    if (mprotect((void *)pagina, (uintptr_t)origen + sizeof salto - pagina,
                 PROT_READ | PROT_WRITE | PROT_EXEC) != 0)
        return -1;
    memcpy(origen, salto, sizeof salto);
    __builtin___clear_cache((char *)origen, (char *)origen + sizeof salto);
    return 0;
}
