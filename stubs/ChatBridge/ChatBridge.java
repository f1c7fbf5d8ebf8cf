// Stand-in for the Yahoo and Facebook chat bridges (YahooMessage.jar, FacebookMessage.jar), whose chat services
// can't be had here. Run as `java -jar <jar> user password`: it prints the login line the program's readers look
// for (a failure for an empty password, after which it stays up without messages), takes the writers' stdin
// commands (send <id> <text>, logout <id> Loggout, EXIT) and keeps what it was sent in sent.txt beside the jar; each
// line that a run appends to inbox.txt beside the jar ("<sender> <text>") comes out as an incoming message line.
// The jar's name picks the line formats.
import java.io.*;
import java.nio.charset.StandardCharsets;
import java.nio.file.*;
import java.util.List;

public class ChatBridge {
    public static void main(String[] args) throws Exception {
        File folder = new File(ChatBridge.class.getProtectionDomain().getCodeSource().getLocation().toURI()).getParentFile();
        boolean facebook = new File(ChatBridge.class.getProtectionDomain().getCodeSource().getLocation().toURI()).getName().startsWith("Facebook");
        PrintStream out = new PrintStream(new FileOutputStream(FileDescriptor.out), true, "UTF-8");
        String user = args.length > 0 ? args[0] : "";
        boolean refused = args.length < 2 || args[1].isEmpty();
        if (refused) out.println(facebook ? "login failed for " + user : "Login Failed for " + user);
        else out.println(facebook ? "login successfully " + user : "Connected " + user);
        Path inbox = folder.toPath().resolve("inbox.txt");
        Thread reader = new Thread(() -> {
            int seen = Files.exists(inbox) ? lines(inbox).size() : 0;
            while (true) {
                List<String> all = Files.exists(inbox) ? lines(inbox) : List.of();
                for (; seen < all.size(); seen++) {
                    String line = all.get(seen).trim();
                    int space = line.indexOf(' ');
                    if (space < 0) continue;
                    String sender = line.substring(0, space), text = line.substring(space + 1);
                    out.println(facebook ? "from:  " + sender + " message: " + text : "message  " + sender + " " + text);
                }
                try { Thread.sleep(200); } catch (InterruptedException e) { return; }
            }
        });
        reader.setDaemon(true);
        if (!refused) reader.start();
        BufferedReader in = new BufferedReader(new InputStreamReader(System.in, StandardCharsets.UTF_8));
        for (String command; (command = in.readLine()) != null; ) {
            Files.write(folder.toPath().resolve("sent.txt"), (command + "\n").getBytes(StandardCharsets.UTF_8),
                    StandardOpenOption.CREATE, StandardOpenOption.APPEND);
            if (command.equals("EXIT")) return;
            if (command.startsWith("logout ")) {
                out.println(facebook ? "logout " + user : "Logout " + user);
                return;
            }
            if (command.startsWith("send ")) out.println("message sent");
        }
    }

    private static List<String> lines(Path file) {
        try { return Files.readAllLines(file, StandardCharsets.UTF_8); } catch (IOException e) { return List.of(); }
    }
}
