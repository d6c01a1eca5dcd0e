// Stand-in for TK-CAM2.jar, the Java CAM program that the launcher starts; that program is not part
// of this repository. This one only prints, on one line, the JVM options it was started with and
// each argument it got.
import java.lang.management.ManagementFactory;
import java.util.Arrays;

public class TKCAM2 {
    public static void main(String[] args) {
        System.out.println("jvm " + ManagementFactory.getRuntimeMXBean().getInputArguments() + " args " + Arrays.asList(args));
    }
}
