// Stands in for the PLC simulator that the program embeds as My.Resources.Simulator (started with
// "Java -jar", then reached over TCP at 127.0.0.1:502 as a CPU of plc_tip 0, address 0, no password)
// and for the Raspberry Pi runtime embedded as My.Resources.Raspberry (FirmwareUpdate uploads it to
// /home/pi/ZenneLio/ZenneLio.jar and runs "java -jar" on it there). A stand-in, not a PLC runtime.
//
//   java -jar ZenneLio.jar [--port N] [--tip N] [--unit N] [--host ADDR] [--serial N]
//                          [--web-port N] [--remote-io] [--state DIR]
// Defaults: TCP 127.0.0.1:502, plc_tip 0, unit 0, web pages on port 80, no serial port, no Remote-IO,
// no state. Run as the Raspberry Pi runtime (the jar in a folder named ZenneLio, as FirmwareUpdate
// puts it in /home/pi/ZenneLio), plc_tip is 1 and the state and log are kept in that folder.

import java.io.IOException;
import java.nio.charset.StandardCharsets;
import java.nio.file.Files;
import java.nio.file.Path;
import java.nio.file.Paths;
import java.nio.file.StandardOpenOption;
import java.time.LocalDateTime;

public final class Main {
    private static Path logFile;

    public static void main(String[] args) throws Exception {
        Path state = piFolder();
        int port = 502, tip = state != null ? 1 : 0, unit = 0, serial = 0, web = 80;
        String host = "127.0.0.1";
        boolean remoteIo = false;
        for (int i = 0; i < args.length; i++) {
            switch (args[i]) {
                case "--port": port = Integer.parseInt(args[++i]); break;
                case "--tip": tip = Integer.parseInt(args[++i]); break;
                case "--unit": unit = Integer.parseInt(args[++i]); break;
                case "--host": host = args[++i]; break;
                case "--serial": serial = Integer.parseInt(args[++i]); break;
                case "--web-port": web = Integer.parseInt(args[++i]); break;
                case "--remote-io": remoteIo = true; break;
                case "--state": state = args[++i].isEmpty() ? null : Paths.get(args[i]); break;
                default:
                    System.out.println("usage: java -jar ZenneLio.jar [--port N] [--tip N] [--unit N] [--host ADDR]"
                            + " [--serial N] [--web-port N] [--remote-io] [--state DIR]");
                    System.exit(2);
            }
        }
        Plc plc = new Plc(tip, unit);
        if (state != null) {
            Files.createDirectories(state);
            logFile = state.resolve("ZenneLio.log");
        }
        log("PLC stand-in: plc_tip " + tip + ", unit " + unit + (state != null ? ", state in " + state : ""));
        if (state != null) plc.load(state);
        Links links = new Links(plc);
        links.listen(host, port, false);
        if (serial > 0) links.listen(host, serial, true);
        if (web > 0) {
            try {
                WebPages.listen(plc, host, web);
            } catch (IOException e) {
                log("no web pages: port " + web + ": " + e.getMessage());
            }
        }
        if (remoteIo) RemoteIo.start();
        while (true) {
            Thread.sleep(1000);
            if (state != null) plc.saveIfChanged(state);
        }
    }

    /** The folder of the jar when it is the Raspberry Pi's /home/pi/ZenneLio (the folder is named ZenneLio). */
    private static Path piFolder() {
        try {
            Path jar = Paths.get(Main.class.getProtectionDomain().getCodeSource().getLocation().toURI()).toAbsolutePath();
            Path dir = jar.getParent();
            return dir != null && dir.getFileName() != null && dir.getFileName().toString().equals("ZenneLio") ? dir : null;
        } catch (Exception e) {
            return null;
        }
    }

    static synchronized void log(String line) {
        String s = LocalDateTime.now().withNano(0) + " " + line;
        System.out.println(s);
        if (logFile == null) return;
        try {
            Files.write(logFile, (s + "\n").getBytes(StandardCharsets.UTF_8), StandardOpenOption.CREATE, StandardOpenOption.APPEND);
        } catch (IOException e) {
            // the log is a convenience
        }
    }

    static void daemon(Runnable r) {
        Thread t = new Thread(r);
        t.setDaemon(true);
        t.start();
    }
}
