// Stands in for the PLC's web server: serves, by name, the files of the web-page table that the
// program wrote to flash with 0x51 (PlcHardDialog's "download web pages" fetches each one over HTTP
// with the web user's credentials; this stand-in asks for none).

import com.sun.net.httpserver.HttpServer;
import java.io.IOException;
import java.io.OutputStream;
import java.net.InetSocketAddress;

final class WebPages {
    static void listen(Plc plc, String host, int port) throws IOException {
        HttpServer server = HttpServer.create(new InetSocketAddress(host, port), 0);
        server.createContext("/", x -> {
            String name = x.getRequestURI().getPath().substring(1);
            byte[] body = plc.webFile(name.isEmpty() ? "index.htm" : name);
            if (body == null && name.isEmpty()) body = plc.webFile("index.html");
            if (body == null) {
                x.sendResponseHeaders(404, -1);
            } else {
                x.sendResponseHeaders(200, body.length == 0 ? -1 : body.length);
                try (OutputStream o = x.getResponseBody()) {
                    o.write(body);
                }
            }
            x.close();
        });
        server.start();
        Main.log("web pages on " + host + ":" + port);
    }
}
