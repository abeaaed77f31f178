/* Stand-in for the game client, which is a host and is not rebuilt: a plain process named moac.
   It reads a map file of "x y sprite" lines into a 256x256 world and keeps in its memory the
   player's X and Y and the tiles around him, one record (sprite, flags) a tile, the player's tile
   at the centre. Flags bit 16 is set for a tile in sight (within SIGHT tiles and in the world).
   It prints the offsets from its executable's base to type into Settings; then each "x y" line on
   standard input moves the player there. It ends at the end of its input. */
#include <stddef.h>
#include <stdint.h>
#include <stdio.h>

#define SIGHT 10
#define SIDE (2 * SIGHT + 1)

struct tile { int sprite; int flags; };

static int world[256][256];
volatile int pos[2];
volatile struct tile tiles[SIDE][SIDE];

static void refresh(void)
{
    for (int dy = -SIGHT; dy <= SIGHT; dy++)
        for (int dx = -SIGHT; dx <= SIGHT; dx++) {
            int x = pos[0] + dx, y = pos[1] + dy;
            int inWorld = x >= 0 && x < 256 && y >= 0 && y < 256;
            tiles[dy + SIGHT][dx + SIGHT].sprite = inWorld ? world[x][y] : 0;
            tiles[dy + SIGHT][dx + SIGHT].flags = inWorld && dx * dx + dy * dy <= SIGHT * SIGHT ? 16 : 0;
        }
}

int main(int argc, char **argv)
{
    FILE *f;
    int x, y, sprite;
    unsigned long base;
    char line[64];

    if (argc < 2 || !(f = fopen(argv[1], "r"))) {
        fprintf(stderr, "usage: %s MAPFILE\n", argv[0]);
        return 1;
    }
    while (fscanf(f, "%d %d %d", &x, &y, &sprite) == 3)
        if (x >= 0 && x < 256 && y >= 0 && y < 256)
            world[x][y] = sprite;
    fclose(f);

    f = fopen("/proc/self/maps", "r");
    if (!f || fscanf(f, "%lx", &base) != 1)
        return 1;
    fclose(f);
    printf("Key %ld\niSprite %ld\nflagsOff %d\noffsetXY %d %d\n",
           (long)((uintptr_t)pos - base), (long)((uintptr_t)&tiles[SIGHT][SIGHT] - base),
           (int)offsetof(struct tile, flags), (int)sizeof(struct tile), SIDE);
    fflush(stdout);

    refresh();
    while (fgets(line, sizeof line, stdin))
        if (sscanf(line, "%d %d", &x, &y) == 2) {
            pos[0] = x;
            pos[1] = y;
            refresh();
        }
    return 0;
}
