// Stand-in for the SIS unpacker sis.jar that Theme Viewer runs as
// "java -cp sis.jar sis.Main <package.sis> <output folder>". It unpacks the files of an EPOC
// SIS package of the phones before 9.x (records of one file, or of one file per language)
// into the output folder ("" for the current one).
package sis;

import java.io.ByteArrayInputStream;
import java.io.IOException;
import java.nio.charset.StandardCharsets;
import java.nio.file.DirectoryStream;
import java.nio.file.Files;
import java.nio.file.Path;
import java.nio.file.Paths;
import java.nio.file.StandardCopyOption;
import java.util.Arrays;
import java.util.zip.InflaterInputStream;

public class Main {
    public static void main(String[] args) throws IOException {
        byte[] sis = Files.readAllBytes(Paths.get(args[0]));
        Path output = Paths.get(args.length > 1 ? args[1] : "").toAbsolutePath();
        boolean release6 = u32(sis, 4) == 0x10003A12;
        int languages = u16(sis, 18), files = u16(sis, 20), options = u16(sis, 36);
        int record = u32(sis, 52);
        // The caller reads the output as soon as a folder appears, so each one is moved into
        // place only when the whole package is unpacked.
        Path scratch = Files.createTempDirectory(output, ".unsis");
        for (int i = 0; i < files; i++) {
            int type = u32(sis, record);
            if (type != 0 && type != 1) {
                System.err.println("File record type " + type + " is not handled");
                System.exit(1);
            }
            int count = type == 0 ? 1 : languages;
            int fileType = u32(sis, record + 4);
            int nameLength = u32(sis, record + 20), nameOffset = u32(sis, record + 24);
            int length = u32(sis, record + 28), offset = u32(sis, record + 28 + 4 * count);
            record += 28 + 8 * count + (release6 ? 4 * count + 8 : 0);
            if (fileType == 4) {
                continue;
            }
            String name = new String(sis, nameOffset, nameLength,
                    (options & 0x0001) != 0 ? StandardCharsets.UTF_16LE : StandardCharsets.ISO_8859_1);
            name = name.substring(name.indexOf(':') + 1).replace('\\', '/').replaceFirst("^/+", "");
            byte[] data = Arrays.copyOfRange(sis, offset, offset + length);
            if ((options & 0x0008) == 0) {
                data = new InflaterInputStream(new ByteArrayInputStream(data)).readAllBytes();
            }
            Path target = scratch.resolve(name);
            Files.createDirectories(target.getParent());
            Files.write(target, data);
        }
        try (DirectoryStream<Path> entries = Files.newDirectoryStream(scratch)) {
            for (Path entry : entries) {
                Files.move(entry, output.resolve(entry.getFileName()), StandardCopyOption.ATOMIC_MOVE);
            }
        }
        Files.delete(scratch);
    }

    static int u16(byte[] b, int at) {
        return (b[at] & 0xFF) | (b[at + 1] & 0xFF) << 8;
    }

    static int u32(byte[] b, int at) {
        return u16(b, at) | u16(b, at + 2) << 16;
    }
}
