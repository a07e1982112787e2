// Stands in for the PLC's two links: its Ethernet port (the program's TCP framing: a 6-byte header
// [transaction id][total length hi lo][0][0][0] before [u][fc]..., no CRC) and its RS-232/485 port
// (the serial framing: [u][fc]... plus a Modbus CRC-16, low byte first, no header), the latter on a
// TCP port that socat bridges to a pseudo-terminal. Each reply goes out in one write.

import java.io.IOException;
import java.io.InputStream;
import java.io.OutputStream;
import java.net.InetAddress;
import java.net.ServerSocket;
import java.net.Socket;
import java.net.SocketTimeoutException;
import java.util.Arrays;

final class Links {
    private final Plc plc;

    Links(Plc plc) {
        this.plc = plc;
    }

    /** Accepts connections on host:port and serves each on its own thread. */
    void listen(String host, int port, boolean serial) throws IOException {
        ServerSocket server = new ServerSocket(port, 50, InetAddress.getByName(host));
        Main.log((serial ? "serial framing" : "TCP") + " on " + host + ":" + port);
        Main.daemon(() -> {
            while (true) {
                try {
                    Socket s = server.accept();
                    s.setTcpNoDelay(true);
                    Main.daemon(() -> {
                        try (s) {
                            if (serial) serveSerial(s); else serveTcp(s);
                        } catch (IOException e) {
                            // the peer went away
                        }
                    });
                } catch (IOException e) {
                    Main.log("accept: " + e);
                }
            }
        });
    }

    private void serveTcp(Socket s) throws IOException {
        InputStream in = s.getInputStream();
        OutputStream out = s.getOutputStream();
        byte[] buf = new byte[0];
        s.setSoTimeout(100);
        while (true) {
            byte[] more = read(in, buf);
            if (more == null) return;
            boolean quiet = more.length == buf.length;
            buf = more;
            while (buf.length >= 8) {
                int need = tcpLength(buf);
                if (need > buf.length) {
                    if (!quiet) break;
                    need = buf.length;  // nothing more came: take what is there
                }
                byte[] reply = plc.handle(Arrays.copyOfRange(buf, 6, need));
                if (reply != null) {
                    byte[] frame = new byte[6 + reply.length];
                    frame[0] = buf[0];
                    Plc.put16(frame, 1, frame.length);
                    System.arraycopy(reply, 0, frame, 6, reply.length);
                    out.write(frame);
                    out.flush();
                }
                buf = Arrays.copyOfRange(buf, need, buf.length);
            }
            if (quiet) buf = new byte[0];
        }
    }

    /** Length of the TCP frame at the head of buf: from the function code where it fixes it, else from the header. */
    private static int tcpLength(byte[] b) {
        int body = bodyLength(b, 6);
        if (body > 0) return 6 + body;
        int header = Plc.u16(b, 1);
        return header >= 8 && header <= 4096 ? header : b.length;
    }

    /** Length of a request body [u][fc]... at b[i] that its function code fixes; 0 when it is variable or not yet known. */
    static int bodyLength(byte[] b, int i) {
        int n = b.length - i;
        switch (b[i + 1] & 0xFF) {
            case 0x32: return 2;
            case 0x33: return n > 5 ? 6 + (b[i + 5] & 0xFF) : 0;
            case 0x34: return 6;
            case 0x35: case 0x39: case 0x53: return 3;
            case 0x37: return 7;
            case 0x38: return n > 3 ? 5 + Math.max(1, (b[i + 3] & 0xFF) >> 5) : 0;
            case 0x3B: return 14;
            case 0x51: return n > 6 ? 7 + (b[i + 6] & 0xFF) : 0;
            case 0x52: return 7;
            default: return 0;
        }
    }

    /**
     * Serial framing: the bytes that have come so far make a frame once their last two bytes are
     * the CRC of the rest (bytes before a frame are skipped); bytes that make no frame within 50 ms
     * of quiet are dropped, as on a line.
     */
    private void serveSerial(Socket s) throws IOException {
        InputStream in = s.getInputStream();
        OutputStream out = s.getOutputStream();
        byte[] buf = new byte[0];
        s.setSoTimeout(50);
        while (true) {
            byte[] more = read(in, buf);
            if (more == null) return;
            if (more.length == buf.length) { buf = new byte[0]; continue; }
            buf = more;
            int at = 0, len = 0;
            while (at + 4 <= buf.length && (len = frameLength(Arrays.copyOfRange(buf, at, buf.length))) == 0) at++;
            if (len == 0) continue;
            byte[] reply = plc.handle(Arrays.copyOfRange(buf, at, at + len - 2));
            buf = Arrays.copyOfRange(buf, at + len, buf.length);
            if (reply == null) continue;
            byte[] frame = Arrays.copyOf(reply, reply.length + 2);
            int crc = crc16(reply, reply.length);
            frame[reply.length] = (byte) crc;
            frame[reply.length + 1] = (byte) (crc >> 8);
            out.write(frame);
            out.flush();
        }
    }

    /** Length with CRC of the frame at the head of buf, or 0 while it is not complete. */
    private static int frameLength(byte[] b) {
        if (b.length < 4) return 0;
        int fixed = bodyLength(b, 0);
        if (fixed > 0 && b.length >= fixed + 2 && crcOk(b, fixed + 2)) return fixed + 2;
        return crcOk(b, b.length) ? b.length : 0;
    }

    private static boolean crcOk(byte[] b, int len) {
        int crc = crc16(b, len - 2);
        return (b[len - 2] & 0xFF) == (crc & 0xFF) && (b[len - 1] & 0xFF) == crc >> 8;
    }

    /** Modbus CRC-16: start 0xFFFF, reflected polynomial 0xA001. */
    static int crc16(byte[] b, int len) {
        int crc = 0xFFFF;
        for (int i = 0; i < len; i++) {
            crc ^= b[i] & 0xFF;
            for (int j = 0; j < 8; j++) crc = (crc & 1) != 0 ? crc >>> 1 ^ 0xA001 : crc >>> 1;
        }
        return crc;
    }

    /** buf plus what the next read brings; buf itself after a quiet read timeout; null at end of stream. */
    private static byte[] read(InputStream in, byte[] buf) throws IOException {
        byte[] chunk = new byte[4096];
        int n;
        try {
            n = in.read(chunk);
        } catch (SocketTimeoutException e) {
            return buf;
        }
        if (n < 0) return null;
        byte[] r = Arrays.copyOf(buf, buf.length + n);
        System.arraycopy(chunk, 0, r, buf.length, n);
        return r;
    }
}
