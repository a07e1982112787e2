// Stands in for the Remote-IO module's network set-up (PROTOCOL.md 1.5-I): it takes a 50-byte
// configuration sent to the multicast group 230.230.230.230:8000 and answers it there with its MAC
// and byte 49 set, and answers a unicast F0 0F [id] on its UDP port with F0 0F + its configuration.
// Multicast leaves the loopback interface, so this runs only inside the network namespace that
// stubs/plc/netns.sh makes.

import java.io.IOException;
import java.net.DatagramPacket;
import java.net.DatagramSocket;
import java.net.Inet4Address;
import java.net.InetAddress;
import java.net.InetSocketAddress;
import java.net.InterfaceAddress;
import java.net.MulticastSocket;
import java.net.NetworkInterface;
import java.util.Arrays;
import java.util.Collections;

final class RemoteIo {
    static final InetAddress GROUP = address("230.230.230.230");

    // [port hi lo][id][timeout][IP 4][mask 4][gateway 4][DNS 4][MAC 6][multicast 4][FF x 18][FF][1]
    private final byte[] cfg = new byte[50];
    private DatagramSocket unicast;

    static void start() throws IOException {
        new RemoteIo().run();
    }

    private void run() throws IOException {
        byte[] ip = {127, 0, 0, 1};
        MulticastSocket mc = new MulticastSocket(8000);
        for (NetworkInterface nif : Collections.list(NetworkInterface.getNetworkInterfaces())) {
            if (!nif.isUp() || nif.isLoopback() || !nif.supportsMulticast()) continue;
            for (InterfaceAddress a : nif.getInterfaceAddresses())
                if (a.getAddress() instanceof Inet4Address) ip = a.getAddress().getAddress();
            mc.joinGroup(new InetSocketAddress(GROUP, 0), nif);
            mc.setNetworkInterface(nif);
            Main.log("Remote-IO module: multicast " + GROUP.getHostAddress() + ":8000 on " + nif.getName());
        }
        Plc.put16(cfg, 0, 1000);
        cfg[3] = 5;
        System.arraycopy(ip, 0, cfg, 4, 4);
        System.arraycopy(new byte[] {(byte) 255, (byte) 255, (byte) 255, 0}, 0, cfg, 8, 4);
        System.arraycopy(ip, 0, cfg, 12, 3);
        cfg[15] = 1;
        System.arraycopy(cfg, 12, cfg, 16, 4);
        System.arraycopy(new byte[] {0x1E, 0x30, 0x6C, 0, 0, 1, (byte) 224, 0, 0, 0}, 0, cfg, 20, 10);
        Arrays.fill(cfg, 30, 49, (byte) 0xFF);
        cfg[49] = 1;
        bind();
        Main.daemon(() -> {
            byte[] b = new byte[1500];
            while (true) {
                DatagramPacket p = new DatagramPacket(b, b.length);
                try {
                    mc.receive(p);
                    if (Plc.u16(cfg, 0) == 8000 && answer(mc, p, b)) continue;  // a read, when the module's port is 8000 too
                    if (p.getLength() != 50 || b[49] != 0) continue;  // not a configuration request
                    synchronized (this) {
                        System.arraycopy(b, 0, cfg, 0, 20);
                        if (!Arrays.equals(b, 20, 26, new byte[6], 0, 6)) System.arraycopy(b, 20, cfg, 20, 6);
                        System.arraycopy(b, 26, cfg, 26, 23);
                        cfg[49] = 1;
                        mc.send(new DatagramPacket(cfg.clone(), 50, GROUP, 8000));
                        Main.log("Remote-IO module configured, UDP port " + Plc.u16(cfg, 0) + ", id " + (cfg[2] & 0xFF));
                        if (Plc.u16(cfg, 0) != (unicast == null ? 8000 : unicast.getLocalPort())) bind();
                    }
                } catch (IOException e) {
                    Main.log("Remote-IO: " + e);
                }
            }
        });
    }

    /** (Re)opens the unicast port of the configuration and answers F0 0F [id] there; port 8000 is the multicast socket's. */
    private synchronized void bind() throws IOException {
        if (unicast != null) unicast.close();
        unicast = null;
        if (Plc.u16(cfg, 0) == 8000) return;
        DatagramSocket s = new DatagramSocket(Plc.u16(cfg, 0));
        unicast = s;
        Main.daemon(() -> {
            byte[] b = new byte[1500];
            while (!s.isClosed()) {
                DatagramPacket p = new DatagramPacket(b, b.length);
                try {
                    s.receive(p);
                    answer(s, p, b);
                } catch (IOException e) {
                    // closed for a new port
                }
            }
        });
    }

    /** Answers a read request F0 0F [id] with F0 0F and the configuration; false for any other packet. */
    private synchronized boolean answer(DatagramSocket s, DatagramPacket p, byte[] b) throws IOException {
        if (p.getLength() != 3 || b[0] != (byte) 0xF0 || b[1] != 0x0F) return false;
        if (b[2] != cfg[2]) return true;
        byte[] r = new byte[52];
        r[0] = (byte) 0xF0;
        r[1] = 0x0F;
        System.arraycopy(cfg, 0, r, 2, 50);
        s.send(new DatagramPacket(r, 52, p.getSocketAddress()));
        return true;
    }

    private static InetAddress address(String a) {
        try {
            return InetAddress.getByName(a);
        } catch (IOException e) {
            throw new IllegalStateException(e);
        }
    }
}
