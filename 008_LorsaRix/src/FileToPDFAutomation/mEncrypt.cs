/*
 * Turns text into a longer coded string and back with a fixed substitution table. fncEncrypt
 * replaces each listed character with its three-character code, and fncDecrypt reads the input in
 * three-character groups and maps each known code back to its character. The two switch tables
 * mirror each other, so text made only of listed characters survives a round trip. Both methods
 * share one error path: on an exception they record it in the VB Err state, pass it to
 * mErrorHandling.subGlobalErrorHandler, clear it again and return null.
 */
using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using LorsaRix.FileToPDFAutomation;

namespace LorsaRix.FileToPDFAutomation
{
    /// <summary>
    /// Static holder for the paired encode and decode routines. It keeps no fields, so calls share
    /// no state and can run in any order.
    /// </summary>
    public static class mEncrypt
    {
        /// <summary>
        /// Reverses fncEncrypt by walking vText in fixed three-character steps and swapping each
        /// recognised code for its character. For example "coewer" is read as "coe" and "wer" and
        /// comes back as "ab". A null or empty vText gives "", because Strings.Len returns 0 and
        /// the loop never runs.
        /// </summary>
        public static string fncDecrypt(string vText)
        {
            try
            {
                // Resets the VB Err object first, so any error reported from the catch block
                // belongs to this call and not to an earlier one.
                ProjectData.ClearProjectError();
                // Starts from "" and not null, so an input with no groups still returns an empty
                // string. A null return only ever comes from the catch path.
                string vReturnValue = "";
                // Strings.Mid is 1-based, so the counter starts at 1 and runs while it is at most
                // the length. It steps by 3 to stay aligned with the code groups. For a length of
                // 7 the counter takes 1, 4 and 7, and the last group holds only one character.
                for (int vCount = 1; vCount <= Strings.Len(vText); vCount += 3)
                {
                    // Mid returns whatever is left when fewer than three characters remain, so a
                    // trailing short piece never matches a code and is copied through as it is.
                    string vTextBuilder = Strings.Mid(vText, vCount, 3);
                    // A C# switch on strings compares ordinally and is case-sensitive. "cWv" and
                    // "cwv" are therefore different keys, and only the exact codes listed here are
                    // translated. Each case must stay the mirror of the matching case in
                    // fncEncrypt, or the round trip breaks for that character.
                    switch (vTextBuilder)
                    {
                        // Lower-case letters come first, then digits, then upper-case letters,
                        // then punctuation and space. The order does not matter to the lookup, but
                        // it matches fncEncrypt case for case, which makes paired edits easier to
                        // check.
                        case "coe":
                            vTextBuilder = "a";
                            break;
                        case "wer":
                            vTextBuilder = "b";
                            break;
                        case "ibq":
                            vTextBuilder = "c";
                            break;
                        case "am7":
                            vTextBuilder = "d";
                            break;
                        case "pm1":
                            vTextBuilder = "e";
                            break;
                        case "mop":
                            vTextBuilder = "f";
                            break;
                        case "9v4":
                            vTextBuilder = "g";
                            break;
                        case "qu6":
                            vTextBuilder = "h";
                            break;
                        case "zxc":
                            vTextBuilder = "i";
                            break;
                        case "4mp":
                            vTextBuilder = "j";
                            break;
                        case "f88":
                            vTextBuilder = "k";
                            break;
                        case "qe2":
                            vTextBuilder = "l";
                            break;
                        case "vbn":
                            vTextBuilder = "m";
                            break;
                        case "qwt":
                            vTextBuilder = "n";
                            break;
                        case "pl5":
                            vTextBuilder = "o";
                            break;
                        case "13s":
                            vTextBuilder = "p";
                            break;
                        case "c%l":
                            vTextBuilder = "q";
                            break;
                        case "w$w":
                            vTextBuilder = "r";
                            break;
                        case "6a@":
                            vTextBuilder = "s";
                            break;
                        case "!2&":
                            vTextBuilder = "t";
                            break;
                        case "(=c":
                            vTextBuilder = "u";
                            break;
                        case "wvf":
                            vTextBuilder = "v";
                            break;
                        case "dp0":
                            vTextBuilder = "w";
                            break;
                        case "w$-":
                            vTextBuilder = "x";
                            break;
                        case "vn&":
                            vTextBuilder = "y";
                            break;
                        case "c*4":
                            vTextBuilder = "z";
                            break;
                        // The digits start with 1 and end with 0, following the order of the
                        // encode table. Keep each code paired with the same digit in both methods.
                        case "aq@":
                            vTextBuilder = "1";
                            break;
                        case "902":
                            vTextBuilder = "2";
                            break;
                        case "2.&":
                            vTextBuilder = "3";
                            break;
                        case "/w!":
                            vTextBuilder = "4";
                            break;
                        case "|pq":
                            vTextBuilder = "5";
                            break;
                        case "ml|":
                            vTextBuilder = "6";
                            break;
                        case "t'?":
                            vTextBuilder = "7";
                            break;
                        case ">^s":
                            vTextBuilder = "8";
                            break;
                        case "<s^":
                            vTextBuilder = "9";
                            break;
                        case ";&c":
                            vTextBuilder = "0";
                            break;
                        // Upper-case codes are separate keys from the lower-case ones. For example
                        // "$)c" gives "A" while "coe" gives "a", so case survives decoding.
                        case "$)c":
                            vTextBuilder = "A";
                            break;
                        case "-gt":
                            vTextBuilder = "B";
                            break;
                        case "|p*":
                            vTextBuilder = "C";
                            break;
                        // The escaped quote stands for a single character, so this code is still
                        // three characters long, like every other key. A key of any other length
                        // could never match a Mid slice of three.
                        case "1\"r":
                            vTextBuilder = "D";
                            break;
                        case "c>:":
                            vTextBuilder = "E";
                            break;
                        case "@+x":
                            vTextBuilder = "F";
                            break;
                        case "v^a":
                            vTextBuilder = "G";
                            break;
                        case "]eE":
                            vTextBuilder = "H";
                            break;
                        case "aP0":
                            vTextBuilder = "I";
                            break;
                        case "{=1":
                            vTextBuilder = "J";
                            break;
                        case "cWv":
                            vTextBuilder = "K";
                            break;
                        case "cDc":
                            vTextBuilder = "L";
                            break;
                        case "*,!":
                            vTextBuilder = "M";
                            break;
                        case "fW\"":
                            vTextBuilder = "N";
                            break;
                        case ".?T":
                            vTextBuilder = "O";
                            break;
                        case "%<8":
                            vTextBuilder = "P";
                            break;
                        case "@:a":
                            vTextBuilder = "Q";
                            break;
                        case "&c$":
                            vTextBuilder = "R";
                            break;
                        case "WnY":
                            vTextBuilder = "S";
                            break;
                        case "{Sh":
                            vTextBuilder = "T";
                            break;
                        case "_%M":
                            vTextBuilder = "U";
                            break;
                        case "}'$":
                            vTextBuilder = "V";
                            break;
                        case "QlU":
                            vTextBuilder = "W";
                            break;
                        case "Im^":
                            vTextBuilder = "X";
                            break;
                        case "l|P":
                            vTextBuilder = "Y";
                            break;
                        case ".>#":
                            vTextBuilder = "Z";
                            break;
                        // In C# source the escaped backslash and quote make this the
                        // three-character code that fncEncrypt writes for "!".
                        case "\\\"]":
                            vTextBuilder = "!";
                            break;
                        case "cY,":
                            vTextBuilder = "@";
                            break;
                        case "x%B":
                            vTextBuilder = "#";
                            break;
                        case "a*v":
                            vTextBuilder = "$";
                            break;
                        case "'&T":
                            vTextBuilder = "%";
                            break;
                        case ";%R":
                            vTextBuilder = "^";
                            break;
                        case "eG_":
                            vTextBuilder = "&";
                            break;
                        case "Z/e":
                            vTextBuilder = "*";
                            break;
                        case "rG\\":
                            vTextBuilder = "(";
                            break;
                        case "]*F":
                            vTextBuilder = ")";
                            break;
                        case "@B*":
                            vTextBuilder = "_";
                            break;
                        case "+Hc":
                            vTextBuilder = "-";
                            break;
                        case "&|D":
                            vTextBuilder = "=";
                            break;
                        case "(:#":
                            vTextBuilder = "+";
                            break;
                        case "SlW":
                            vTextBuilder = "[";
                            break;
                        case "'QB":
                            vTextBuilder = "]";
                            break;
                        case "{D>":
                            vTextBuilder = "{";
                            break;
                        case "+c%":
                            vTextBuilder = "}";
                            break;
                        case "(s:":
                            vTextBuilder = ":";
                            break;
                        case "^a(":
                            vTextBuilder = ";";
                            break;
                        case "16.":
                            vTextBuilder = "'";
                            break;
                        case "s.*":
                            vTextBuilder = "\"";
                            break;
                        case "&?W":
                            vTextBuilder = ",";
                            break;
                        case "GPQ":
                            vTextBuilder = ".";
                            break;
                        case "SK*":
                            vTextBuilder = "<";
                            break;
                        case "RL^":
                            vTextBuilder = ">";
                            break;
                        case "40C":
                            vTextBuilder = "/";
                            break;
                        case "?#9":
                            vTextBuilder = "?";
                            break;
                        case "_?/":
                            vTextBuilder = "\\";
                            break;
                        case "(_@":
                            vTextBuilder = "|";
                            break;
                        // Space has its own code, so encoded output holds no literal spaces from
                        // spaces in the input.
                        case "=#B":
                            vTextBuilder = " ";
                            break;
                    }
                    // The switch has no default case. A group that matches no code keeps its
                    // original characters, so unknown three-character runs pass through decoding
                    // unchanged and are not dropped.
                    vReturnValue = vReturnValue + vTextBuilder;
                }
                // The result is built one group at a time, so its length is one character per
                // matched group plus the raw length of any unmatched groups.
                return vReturnValue;
            }
            catch (Exception ex)
            {
                // Loads the caught exception into the VB Err object, so the Err().Description and
                // Err().Number values read on the next line describe it.
                ProjectData.SetProjectError(ex);
                // Hands the error details and the label "fncDecrypt" to the shared handler, which
                // reports where the failure came from.
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "fncDecrypt");
                // Clears Err again after reporting, so the error state does not leak into later
                // calls that read it.
                ProjectData.ClearProjectError();
            }
            // Only reached after an exception has been handled, so callers must accept null as the
            // failure result.
            return null;
        }
        /// <summary>
        /// Builds the coded form by replacing each character of vText with its three-character
        /// code. For example "ab" becomes "coe" + "wer" = "coewer". The result is a string typed as
        /// object, or null on failure. Only characters listed in the switch round-trip through
        /// fncDecrypt: "~a" becomes "~coe", which decodes as the groups "~co" and "e" and comes
        /// back as "~coe".
        /// </summary>
        public static object fncEncrypt(string vText)
        {
            // Holds the finished string as an object, so the return type stays object even though
            // the content is always a string.
            object vEncrypt;
            try
            {
                // As in fncDecrypt, clears any earlier VB error so the catch block reports only
                // this call's failure.
                ProjectData.ClearProjectError();
                // An empty or null vText leaves this as "", since Strings.Len gives 0 and no
                // character is visited.
                string vReturnValue = "";
                // Steps one character at a time using 1-based positions for Strings.Mid. Each
                // visited character adds either three characters or, if it is unlisted, one
                // character to the output.
                for (int vCount = 1; vCount <= Strings.Len(vText); vCount += 1)
                {
                    // Takes exactly one character. A surrogate pair therefore arrives as two
                    // separate halves, and neither half matches any case.
                    string vCharacter = Strings.Mid(vText, vCount, 1);
                    // The match is ordinal and case-sensitive, so "a" and "A" get different codes.
                    // Characters with no case, such as tab, newline, "~" or accented letters, fall
                    // through unchanged.
                    switch (vCharacter)
                    {
                        // Every code here must equal the key of the mirrored case in fncDecrypt.
                        // Any change has to be made in both tables with the same three characters.
                        case "a":
                            vCharacter = "coe";
                            break;
                        case "b":
                            vCharacter = "wer";
                            break;
                        case "c":
                            vCharacter = "ibq";
                            break;
                        case "d":
                            vCharacter = "am7";
                            break;
                        case "e":
                            vCharacter = "pm1";
                            break;
                        case "f":
                            vCharacter = "mop";
                            break;
                        case "g":
                            vCharacter = "9v4";
                            break;
                        case "h":
                            vCharacter = "qu6";
                            break;
                        case "i":
                            vCharacter = "zxc";
                            break;
                        case "j":
                            vCharacter = "4mp";
                            break;
                        case "k":
                            vCharacter = "f88";
                            break;
                        case "l":
                            vCharacter = "qe2";
                            break;
                        case "m":
                            vCharacter = "vbn";
                            break;
                        case "n":
                            vCharacter = "qwt";
                            break;
                        case "o":
                            vCharacter = "pl5";
                            break;
                        case "p":
                            vCharacter = "13s";
                            break;
                        case "q":
                            vCharacter = "c%l";
                            break;
                        case "r":
                            vCharacter = "w$w";
                            break;
                        case "s":
                            vCharacter = "6a@";
                            break;
                        case "t":
                            vCharacter = "!2&";
                            break;
                        case "u":
                            vCharacter = "(=c";
                            break;
                        case "v":
                            vCharacter = "wvf";
                            break;
                        case "w":
                            vCharacter = "dp0";
                            break;
                        case "x":
                            vCharacter = "w$-";
                            break;
                        case "y":
                            vCharacter = "vn&";
                            break;
                        case "z":
                            vCharacter = "c*4";
                            break;
                        // Digits use codes that mix punctuation and letters, so a coded digit
                        // cannot be told apart from a coded letter by its characters alone. Only
                        // the table lookup separates them.
                        case "1":
                            vCharacter = "aq@";
                            break;
                        case "2":
                            vCharacter = "902";
                            break;
                        case "3":
                            vCharacter = "2.&";
                            break;
                        case "4":
                            vCharacter = "/w!";
                            break;
                        case "5":
                            vCharacter = "|pq";
                            break;
                        case "6":
                            vCharacter = "ml|";
                            break;
                        case "7":
                            vCharacter = "t'?";
                            break;
                        case "8":
                            vCharacter = ">^s";
                            break;
                        case "9":
                            vCharacter = "<s^";
                            break;
                        case "0":
                            vCharacter = ";&c";
                            break;
                        case "A":
                            vCharacter = "$)c";
                            break;
                        case "B":
                            vCharacter = "-gt";
                            break;
                        case "C":
                            vCharacter = "|p*";
                            break;
                        case "D":
                            // The escaped quote makes this code exactly three characters, which
                            // keeps the output aligned for the three-character reads in
                            // fncDecrypt.
                            vCharacter = "1\"r";
                            break;
                        case "E":
                            vCharacter = "c>:";
                            break;
                        case "F":
                            vCharacter = "@+x";
                            break;
                        case "G":
                            vCharacter = "v^a";
                            break;
                        case "H":
                            vCharacter = "]eE";
                            break;
                        case "I":
                            vCharacter = "aP0";
                            break;
                        case "J":
                            vCharacter = "{=1";
                            break;
                        case "K":
                            vCharacter = "cWv";
                            break;
                        case "L":
                            vCharacter = "cDc";
                            break;
                        case "M":
                            vCharacter = "*,!";
                            break;
                        case "N":
                            vCharacter = "fW\"";
                            break;
                        case "O":
                            vCharacter = ".?T";
                            break;
                        case "P":
                            vCharacter = "%<8";
                            break;
                        case "Q":
                            vCharacter = "@:a";
                            break;
                        case "R":
                            vCharacter = "&c$";
                            break;
                        case "S":
                            vCharacter = "WnY";
                            break;
                        case "T":
                            vCharacter = "{Sh";
                            break;
                        case "U":
                            vCharacter = "_%M";
                            break;
                        case "V":
                            vCharacter = "}'$";
                            break;
                        case "W":
                            vCharacter = "QlU";
                            break;
                        case "X":
                            vCharacter = "Im^";
                            break;
                        case "Y":
                            vCharacter = "l|P";
                            break;
                        case "Z":
                            vCharacter = ".>#";
                            break;
                        case "!":
                            // The backslash and quote are escaped in the source, and the code they
                            // form is the same key that fncDecrypt turns back into "!".
                            vCharacter = "\\\"]";
                            break;
                        case "@":
                            vCharacter = "cY,";
                            break;
                        case "#":
                            vCharacter = "x%B";
                            break;
                        case "$":
                            vCharacter = "a*v";
                            break;
                        case "%":
                            vCharacter = "'&T";
                            break;
                        case "^":
                            vCharacter = ";%R";
                            break;
                        case "&":
                            vCharacter = "eG_";
                            break;
                        case "*":
                            vCharacter = "Z/e";
                            break;
                        case "(":
                            vCharacter = "rG\\";
                            break;
                        case ")":
                            vCharacter = "]*F";
                            break;
                        case "_":
                            vCharacter = "@B*";
                            break;
                        case "-":
                            vCharacter = "+Hc";
                            break;
                        case "=":
                            vCharacter = "&|D";
                            break;
                        case "+":
                            vCharacter = "(:#";
                            break;
                        case "[":
                            vCharacter = "SlW";
                            break;
                        case "]":
                            vCharacter = "'QB";
                            break;
                        case "{":
                            vCharacter = "{D>";
                            break;
                        case "}":
                            vCharacter = "+c%";
                            break;
                        case ":":
                            vCharacter = "(s:";
                            break;
                        case ";":
                            vCharacter = "^a(";
                            break;
                        case "'":
                            vCharacter = "16.";
                            break;
                        case "\"":
                            vCharacter = "s.*";
                            break;
                        case ",":
                            vCharacter = "&?W";
                            break;
                        case ".":
                            vCharacter = "GPQ";
                            break;
                        case "<":
                            vCharacter = "SK*";
                            break;
                        case ">":
                            vCharacter = "RL^";
                            break;
                        case "/":
                            vCharacter = "40C";
                            break;
                        case "?":
                            vCharacter = "?#9";
                            break;
                        case "\\":
                            vCharacter = "_?/";
                            break;
                        case "|":
                            vCharacter = "(_@";
                            break;
                        // Space is encoded like any other listed character, so the output of a
                        // multi-word input contains no literal spaces.
                        case " ":
                            vCharacter = "=#B";
                            break;
                    }
                    // Without a default case, an unlisted character is appended as a single
                    // character. That shifts every later code off the three-character boundaries
                    // that fncDecrypt relies on.
                    vReturnValue = vReturnValue + vCharacter;
                }
                // Assigns the finished string to the object-typed result just before returning it.
                vEncrypt = vReturnValue;
                return vEncrypt;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                // Reports through the same shared handler as fncDecrypt, but passes the label
                // "Encrypt.Main" as the source name.
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "Encrypt.Main");
                ProjectData.ClearProjectError();
            }
            // Reached only after the catch block has reported and cleared the error, so null here
            // always means the encoding failed.
            return null;
        }
    }
}
