// Stands in for the PLC's CPU (no device or simulator can be had here): a byte store for its EEPROM
// (block directory, plc_tip/plc_ver, hardware image, block bodies), its flash (1 MB from 0x08000000:
// loader and firmware below the web-page area 0x08040000-0x080DFFFF) and its
// run-time areas (I, Q, F, T, C, the system block D0), and the answers to the program's requests
// (function codes 0x32-0x3B, 0x51-0x53; see shared/PROTOCOL.md 1.3-1.4 and tmp/team/yaz_frame.md).
// No ladder program is executed: inputs, outputs and flags only change when the program writes them.

import java.io.IOException;
import java.nio.file.Files;
import java.nio.file.Path;
import java.time.LocalDate;
import java.time.LocalDateTime;
import java.time.temporal.ChronoUnit;
import java.util.Arrays;
import java.util.Random;

final class Plc {
    static final int DIR_LEN = 3855, TIP = 3855, VER = 3856, HARD = 3857, BODY = 0x2310, VERSION = 2;
    static final int FLASH = 0x08000000, FLASH_LEN = 0x100000, WEB = 0x40000, WEB_END = 0xE0000;

    final int tip, unit;
    final byte[] eeprom = new byte[BODY + 131072];
    final byte[] flash = new byte[FLASH_LEN];
    final byte[] bits = new byte[3584];     // I 0-1023, Q 1024-2047, F 2048-3071, T 3072-3327, C 3328-3583
    final byte[] d0 = new byte[1024];       // system block
    private long clockOffset;               // ms between the PLC's clock and this machine's
    private int maxCycle;
    private boolean dirty;
    private final Random random = new Random();

    Plc(int tip, int unit) {
        this.tip = tip;
        this.unit = unit;
        erase();
        Arrays.fill(flash, (byte) 0xFF);
        byte[] mac = {0x1E, 0x30, 0x6C, 0, 0, 0};
        System.arraycopy(mac, 0, d0, 340, 6);
    }

    /**
     * Empty memory, as new and after 0x39: no blocks, no configuration (no password), no CPU
     * messages, STOP. The first 1024 body bytes are DB 0, the system block, which the program never
     * downloads (Download_Manager leaves it out) but lists, uploads and compares as 1024 zero bytes.
     */
    private void erase() {
        Arrays.fill(eeprom, 0, DIR_LEN, (byte) 0xFF);
        Arrays.fill(eeprom, HARD, BODY, (byte) 0);
        Arrays.fill(eeprom, BODY, eeprom.length, (byte) 0xFF);
        Arrays.fill(eeprom, BODY, BODY + 1024, (byte) 0);
        Arrays.fill(d0, 20, 340, (byte) 0xFF);  // 32 empty CPU message records
        d0[1] = 0;
        setOwnBytes();
    }

    private void setOwnBytes() {
        eeprom[TIP] = (byte) tip;
        eeprom[VER] = VERSION;
    }

    /** Handles one request body [u][fc]...; returns the reply body or null (no answer). */
    synchronized byte[] handle(byte[] q) {
        if (q.length < 2 || (q[0] & 0xFF) != unit) return null;
        int fc = q[1] & 0xFF;
        try {
            switch (fc) {
                case 0x32: return identify();
                case 0x33: {
                    int adr = u24(q, 2), n = q[5] & 0xFF;
                    for (int i = 0; i < n && 6 + i < q.length; i++)
                        if (adr + i < eeprom.length) eeprom[adr + i] = q[6 + i];
                    setOwnBytes();
                    dirty = true;
                    return Arrays.copyOf(q, 6);
                }
                case 0x34: {
                    int adr = u24(q, 2), n = q[5] & 0xFF;
                    byte[] r = Arrays.copyOf(q, 6 + n);
                    for (int i = 0; i < n; i++) r[6 + i] = adr + i < eeprom.length ? eeprom[adr + i] : (byte) 0xFF;
                    return r;
                }
                case 0x35:
                    if (q[2] == 1 || q[2] == 3) setRun(q[2] == 1);
                    return Arrays.copyOf(q, 3);
                case 0x36: return values(q, 2, -1);
                case 0x3A: {
                    int dir = blockIndex(q[2] & 0xFF, q[3] & 0xFF);
                    if (dir < 0 || start(dir) < 0) return new byte[] {q[0], q[1], d0[1]};
                    return values(q, 9, dir >= 260 && dir < 516 ? dir : -1);
                }
                case 0x37: case 0x38:
                    write(q);
                    return q.clone();
                case 0x39:
                    erase();
                    dirty = true;
                    Main.log("memory erased, STOP");
                    return Arrays.copyOf(q, 3);
                case 0x3B: {
                    // The program sends its own time plus 2 s (AnaSayfa.TcpPolling.vb), taken here as the time 2 s after the frame.
                    LocalDateTime t = LocalDateTime.of(u16(q, 2), q[4], q[5], q[6], q[7], q[8], u16(q, 10) * 1000000);
                    clockOffset = ChronoUnit.MILLIS.between(LocalDateTime.now().plusSeconds(2), t);
                    Main.log("clock set to " + t);
                    return q.clone();
                }
                case 0x51: {
                    int adr = (int) (u32(q, 2) - FLASH), n = q[6] & 0xFF;
                    for (int i = 0; i < n && 7 + i < q.length; i++)
                        if (adr + i >= 0 && adr + i < FLASH_LEN) flash[adr + i] = q[7 + i];
                    return Arrays.copyOf(q, 7);
                }
                case 0x52: {
                    long adr = u32(q, 2) - FLASH;
                    int n = adr < 0 ? 0 : (int) Math.max(0, Math.min(q[6] & 0xFF, FLASH_LEN - adr));
                    byte[] r = Arrays.copyOf(q, 7 + n);
                    r[6] = (byte) n;
                    if (n > 0) System.arraycopy(flash, (int) adr, r, 7, n);
                    return r;
                }
                case 0x53:
                    Arrays.fill(flash, WEB, WEB_END, (byte) 0xFF);
                    Main.log("web pages cleared");
                    return Arrays.copyOf(q, 3);
                default:
                    return null;
            }
        } catch (RuntimeException e) {  // a short or malformed frame: no answer, as from a device
            return null;
        }
    }

    /** 0x32: [u][32][next free offset 3][plc_tip][plc_ver][pw flag][pw 8][running][memory used 3]. */
    private byte[] identify() {
        int next = 1024, used = 1024;
        for (int i = 0; i < DIR_LEN / 5; i++) {
            int s = start(i);
            if (s < 0) continue;
            next = Math.max(next, s + u16(eeprom, i * 5 + 3));
            if (s >= 1024) used += u16(eeprom, i * 5 + 3);
        }
        byte[] r = new byte[20];
        r[0] = (byte) unit;
        r[1] = 0x32;
        put24(r, 2, next);
        r[5] = eeprom[TIP];
        r[6] = eeprom[VER];
        System.arraycopy(eeprom, HARD, r, 7, 9);
        r[16] = (byte) (d0[1] == 2 ? 1 : 0);
        put24(r, 17, used);
        return r;
    }

    /** Start offset of directory entry i, or -1 when the entry is unused. */
    int start(int i) {
        int s = u24(eeprom, i * 5);
        return s >= 0xFF0000 || u16(eeprom, i * 5 + 3) == 0 ? -1 : s;
    }

    int length(int i) {
        return u16(eeprom, i * 5 + 3);
    }

    /** Directory index of a 0x3A block: 1/1 StartUp, 1/2 Main, 1/3 ShutDown, 1/4 Interrupt, 2/n PB n, 3/n FB n. */
    private static int blockIndex(int kind, int num) {
        if (kind == 1 && num >= 1 && num <= 4) return new int[] {0, 3, 1, 2}[num - 1];
        if (kind == 2) return 4 + num;
        if (kind == 3) return 260 + num;
        return -1;
    }

    /** [u][fc] and the value of every 3-byte address from q[from]; [u][fc][D0.B1] when one is not there. */
    private byte[] values(byte[] q, int from, int fb) {
        refreshD0();
        byte[] r = new byte[2 + 4 * ((q.length - from) / 3)];
        r[0] = q[0];
        r[1] = q[1];
        int n = 2;
        for (int i = from; i + 2 < q.length; i += 3) {
            int a = q[i] & 0xFF, h = q[i + 1] & 0xFF, l = q[i + 2] & 0xFF;
            if (a == 0 && (h & 0x10) != 0) {  // Temp l of the FB shown: no run time, so 0
                n += fb < 0 ? 1 : tempSize(fb, l);
                continue;
            }
            int[] at = locate(a, h, l);
            if (at == null) return new byte[] {q[0], q[1], d0[1]};
            System.arraycopy(area(a), at[0], r, n, at[1]);
            n += at[1];
        }
        return Arrays.copyOf(r, n);
    }

    /** 0x37 [A][H][L][bit][0/1] sets or clears a bit (a timer or counter takes 0/1); 0x38 [A][H][L][value] stores it. */
    private void write(byte[] q) {
        int a = q[2] & 0xFF, h = q[3] & 0xFF, l = q[4] & 0xFF;
        int[] at = locate(a, h, l);
        if ((a == 0 && (h & 0x10) != 0) || at == null) return;
        byte[] m = area(a);
        if (q[1] == 0x38) {
            System.arraycopy(q, 5, m, at[0], Math.min(at[1], q.length - 5));
        } else if (a == 0 && at[0] >= 3072) {
            m[at[0]] = q[6];
        } else {
            int bit = 1 << (q[5] & 7);
            m[at[0]] = (byte) (q[6] != 0 ? m[at[0]] | bit : m[at[0]] & ~bit);
        }
        if (a > 1) dirty = true;
    }

    private byte[] area(int a) {
        return a == 0 ? bits : a == 1 ? d0 : eeprom;
    }

    /** {offset in area(a), size} of an address, or null when it is not there (no such DB, past its end). */
    private int[] locate(int a, int h, int l) {
        int size = h >> 5, v = (h & 0x0F) << 8 | l;
        if (size == 0) size = 1;
        if (size != 1 && size != 2 && size != 4) return null;
        if (a == 0) return v + size <= bits.length ? new int[] {v, size} : null;
        if (a == 1) return v + size <= d0.length ? new int[] {v, size} : null;
        int dir = 516 + a - 1, s = start(dir);
        if (s < 0 || v + size > length(dir)) return null;
        return new int[] {BODY + s + v, size};
    }

    /** Size of Temp n from the FB body header: byte0 = count, bytes 1-2 = 2-bit types (X, B, W, D). */
    private int tempSize(int fb, int n) {
        int b = eeprom[BODY + start(fb) + 1 + (n & 7) / 4] >> ((n & 3) * 2) & 3;
        return new int[] {1, 1, 2, 4}[b];
    }

    /** D0: clock (W2 year, B4-B9 month..day of week, W10 ms), W12/W14 cycle time, ms. */
    private void refreshD0() {
        LocalDateTime t = LocalDateTime.now().plus(clockOffset, ChronoUnit.MILLIS);
        put16(d0, 2, t.getYear());
        d0[4] = (byte) t.getMonthValue();
        d0[5] = (byte) t.getDayOfMonth();
        d0[6] = (byte) t.getHour();
        d0[7] = (byte) t.getMinute();
        d0[8] = (byte) t.getSecond();
        d0[9] = (byte) (t.getDayOfWeek().getValue() % 7);
        put16(d0, 10, t.getNano() / 1000000);
        int cycle = d0[1] == 2 ? 1 + random.nextInt(3) : 0;
        maxCycle = Math.max(maxCycle, cycle);
        put16(d0, 12, cycle);
        put16(d0, 14, maxCycle);
    }

    /** RUN or STOP; the CPU message list gets the system message of the block that runs then (StartUp or ShutDown). */
    private void setRun(boolean run) {
        d0[1] = (byte) (run ? 2 : 0);
        if (run) maxCycle = 0;
        dirty = true;
        Main.log(run ? "RUN" : "STOP");
        message(0, 1, run ? 1 : 2, 0);
    }

    /** Puts a CPU message first in D0's list (20 + 10k): code [a][b][c][d], days since 1990, ms of the day. */
    private void message(int a, int b, int c, int d) {
        LocalDateTime t = LocalDateTime.now().plus(clockOffset, ChronoUnit.MILLIS);
        System.arraycopy(d0, 20, d0, 30, 310);
        byte[] m = {(byte) a, (byte) b, (byte) c, (byte) d};
        System.arraycopy(m, 0, d0, 20, 4);
        put16(d0, 24, (int) ChronoUnit.DAYS.between(LocalDate.of(1990, 1, 1), t.toLocalDate()));
        put16(d0, 26, (int) (t.toLocalTime().toNanoOfDay() / 1000000 >> 16));
        put16(d0, 28, (int) (t.toLocalTime().toNanoOfDay() / 1000000));
    }

    /** The bytes of the web-page file of that name, or null. Table at 0x08040000: 256 x 32 bytes. */
    synchronized byte[] webFile(String name) {
        for (int i = WEB; i < WEB + 8192; i += 32) {
            if ((flash[i] & flash[i + 1] & flash[i + 2] & flash[i + 3]) == (byte) 0xFF) return null;
            int end = 12;
            while (end < 32 && flash[i + end] != 0) end++;
            if (!new String(flash, i + 12, end - 12, java.nio.charset.StandardCharsets.UTF_8).equals(name)) continue;
            // The program numbers file addresses from 0x08048000 and puts the data right after the table.
            long off = WEB + 0x2000 + le32(flash, i + 4) - 0x08048000L, len = le32(flash, i + 8);
            if (off < WEB + 0x2000 || off + len > WEB_END) return null;
            return Arrays.copyOfRange(flash, (int) off, (int) (off + len));
        }
        return null;
    }

    // State kept in a folder, as the Raspberry Pi runtime keeps it in /home/pi/ZenneLio:
    // ZenneLio.plc = block directory + block bodies, ZenneLio.hrd = hardware image.
    synchronized void load(Path dir) throws IOException {
        Path plc = dir.resolve("ZenneLio.plc"), hrd = dir.resolve("ZenneLio.hrd");
        if (Files.exists(hrd)) {
            byte[] b = Files.readAllBytes(hrd);
            System.arraycopy(b, 0, eeprom, HARD, Math.min(b.length, BODY - HARD));
        }
        if (Files.exists(plc)) {
            byte[] b = Files.readAllBytes(plc);
            System.arraycopy(b, 0, eeprom, 0, Math.min(b.length, DIR_LEN));
            if (b.length > DIR_LEN) System.arraycopy(b, DIR_LEN, eeprom, BODY, Math.min(b.length - DIR_LEN, eeprom.length - BODY));
            d0[1] = 2;
            Main.log("program loaded from " + plc + ", RUN");
        }
    }

    synchronized void saveIfChanged(Path dir) throws IOException {
        if (!dirty) return;
        dirty = false;
        int next = 0;
        for (int i = 0; i < DIR_LEN / 5; i++)
            if (start(i) >= 0) next = Math.max(next, start(i) + length(i));
        byte[] plc = Arrays.copyOf(eeprom, DIR_LEN + Math.min(next, eeprom.length - BODY));
        System.arraycopy(eeprom, BODY, plc, DIR_LEN, plc.length - DIR_LEN);
        Files.write(dir.resolve("ZenneLio.plc"), plc);
        Files.write(dir.resolve("ZenneLio.hrd"), Arrays.copyOfRange(eeprom, HARD, BODY));
    }

    static int u16(byte[] b, int i) { return (b[i] & 0xFF) << 8 | b[i + 1] & 0xFF; }
    static int u24(byte[] b, int i) { return (b[i] & 0xFF) << 16 | u16(b, i + 1); }
    static long u32(byte[] b, int i) { return (long) (b[i] & 0xFF) << 24 | u24(b, i + 1); }
    static long le32(byte[] b, int i) { return (b[i] & 0xFF) | (b[i + 1] & 0xFF) << 8 | (b[i + 2] & 0xFF) << 16 | (long) (b[i + 3] & 0xFF) << 24; }
    static void put16(byte[] b, int i, int v) { b[i] = (byte) (v >> 8); b[i + 1] = (byte) v; }
    static void put24(byte[] b, int i, int v) { b[i] = (byte) (v >> 16); put16(b, i + 1, v); }
}
