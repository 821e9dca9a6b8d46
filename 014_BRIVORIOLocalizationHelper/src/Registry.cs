/*
 * Static helpers over Microsoft.Win32.Registry that pick one of four hives from a RootNode value
 * and can redirect keys into the wow6432node branch. IsX64 runs the IsWow64Process check once and
 * keeps the result in two static fields. FixKey uses that result to rewrite keys that start with
 * "software\\", and most read, write and delete methods pass their key through FixKey before
 * opening it. GetRegValue first tries the key as given and then the rewritten one. Failures are
 * mostly swallowed: reads fall back to an empty list or a caller default, and writes and deletes
 * quietly do nothing.
 */
namespace BRIVORIO.LocalizationHelper
{
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.Diagnostics;
    using System.Drawing;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;
    using Microsoft.Win32;

    /// <summary>
    /// Container for static methods used to access the registry
    /// </summary>
    internal class Registry
    {
        /// <summary>
        /// Used to determine whether or not the operating system is 64-bit
        /// </summary>
        [DllImport("kernel32.dll", ExactSpelling = true, SetLastError = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
        private static extern bool IsWow64Process(IntPtr handle, ref bool isWow64);

        /// <summary>
        /// Returns whether your app can write to the specified location
        /// </summary>
        internal static bool CanWriteKeys(RootNode Root)
        {
            bool blnRes = false;

            // Tests write access by creating and then deleting a fixed test subkey under the
            // chosen hive. Any exception, such as access denied on LocalMachine, lands in the
            // catch and gives false. The key goes straight to the hive and never passes through
            // FixKey.
            try
            {
                switch (Root)
                {
                    case RootNode.ClassesRoot:
                        Microsoft.Win32.Registry.ClassesRoot.CreateSubKey("Software\\AdminTest");
                        // Deleting straight after creating means a successful test does not leave
                        // the test key behind.
                        Microsoft.Win32.Registry.ClassesRoot.DeleteSubKey("Software\\AdminTest");
                        break;

                    case RootNode.CurrentConfig:
                        Microsoft.Win32.Registry.CurrentConfig.CreateSubKey("Software\\AdminTest");
                        Microsoft.Win32.Registry.CurrentConfig.DeleteSubKey("Software\\AdminTest");
                        break;

                    case RootNode.CurrentUser:
                        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\\AdminTest");
                        Microsoft.Win32.Registry.CurrentUser.DeleteSubKey("Software\\AdminTest");
                        break;

                    case RootNode.LocalMachine:
                        Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\\AdminTest");
                        Microsoft.Win32.Registry.LocalMachine.DeleteSubKey("Software\\AdminTest");
                        break;
                }
                blnRes = true;
            }
            catch
            {
                blnRes = false;
            }

            return blnRes;
        }

        /// <summary>
        /// Gets whether the operating system is 64-bit
        /// </summary>
        internal static bool IsX64()
        {
            // The result is cached. m_IsFirst is cleared before the API call, so even a failed
            // call is never retried, and every later call returns the stored m_IsWow64.
            if (m_IsFirst)
            {
                m_IsFirst = false;
                var process = Process.GetCurrentProcess();
                // IsWow64Process sets m_IsWow64 to true only for a 32-bit process running on
                // 64-bit Windows; a 64-bit process gets false. A false return means the call
                // itself failed, which shows an error box and forces the flag to false.
                if (IsWow64Process(process.Handle, ref m_IsWow64) == false)
                {
                    MessageBox.Show("Failed to Run IsWow64Process API call", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    m_IsWow64 = false;
                }
                // Releases the Process object that was obtained only for its handle.
                process.Dispose();
                return m_IsWow64;
            }
            return m_IsWow64;
        }

        /// <summary>
        /// Converts the key if you're on 64-bit
        /// </summary>
        internal static string FixKey(string KeyName)
        {
            bool checkIsWow64Key = false;
            try
            {
                // Ordinal, case-sensitive comparison of the first nine characters against
                // lowercase "software\\", so "SOFTWARE\\X" does not match. A null key, or one
                // shorter than nine characters, makes Substring throw. The empty catch then leaves
                // the flag false, so the key comes back unchanged and null stays null.
                if (KeyName.Substring(0, 9) == "software\\")
                {
                    checkIsWow64Key = true;
                }
            }
            catch
            {
            }

            // Rewrites only when all three conditions hold. The case-sensitive Contains check
            // stops a key that is already redirected from being rewritten twice. Example under
            // WOW64: "software\\app\\x" loses its first nine characters to become "app\\x", and
            // the result is "software\\wow6432node\\app\\x".
            if (checkIsWow64Key && IsX64() && !KeyName.Contains("wow6432node"))
            {
                KeyName = KeyName.Substring(9);
                KeyName = "software\\wow6432node\\" + KeyName;
            }

            return KeyName;
        }

        /// <summary>
        /// Returns the sub-keys of the specified key in a list
        /// </summary>
        internal static List<string> GetRegKeys(RootNode Root, string KeyName)
        {
            // Here the key is always rewritten before it is opened, unlike the first lookup in
            // GetRegValue.
            KeyName = FixKey(KeyName);

            RegistryKey regKey = null;
            List<string> lstReturn = new List<string>();

            switch (Root)
            {
                case RootNode.ClassesRoot:
                    regKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName);
                    break;

                case RootNode.CurrentConfig:
                    regKey = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName);
                    break;

                case RootNode.CurrentUser:
                    regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName);
                    break;

                case RootNode.LocalMachine:
                    regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName);
                    break;
            }

            // A missing key, or a RootNode outside the four cases, leaves regKey null and gives an
            // empty list rather than null.
            if (null == regKey)
            {
                return lstReturn;
            }

            // Lists direct children only, by name; EnumSubKeyNames walks the whole tree.
            foreach (string key in regKey.GetSubKeyNames())
            {
                lstReturn.Add(key);
            }

            return lstReturn;
        }

        /// <summary>
        /// Gets a value from the registry
        /// </summary>
        internal static object GetRegValue(RootNode Root, string KeyName, string ValueName, object RetDefault)
        {
            RegistryKey regKey = null;
            object objReturn = null;

            switch (Root)
            {
                case RootNode.ClassesRoot:
                    regKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName);
                    break;

                case RootNode.CurrentConfig:
                    regKey = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName);
                    break;

                case RootNode.CurrentUser:
                    regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName);
                    break;

                case RootNode.LocalMachine:
                    regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName);
                    break;
            }

            // The first attempt uses KeyName exactly as passed. Any exception from GetValue is
            // swallowed and leaves objReturn null, which triggers the second attempt.
            if (null != regKey)
            {
                try
                {
                    objReturn = regKey.GetValue(ValueName);
                }
                catch
                {
                }
                finally
                {
                    regKey = null;
                }
            }

            // The second attempt runs only when the first found nothing, and it reads the
            // FixKey-rewritten path. For a key that FixKey leaves unchanged, such as one starting
            // with uppercase "SOFTWARE\\", it repeats the same lookup.
            if (null == objReturn)
            {
                KeyName = FixKey(KeyName);

                switch (Root)
                {
                    case RootNode.ClassesRoot:
                        regKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName);
                        break;

                    case RootNode.CurrentConfig:
                        regKey = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName);
                        break;

                    case RootNode.CurrentUser:
                        regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName);
                        break;

                    case RootNode.LocalMachine:
                        regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName);
                        break;
                }

                if (null != regKey)
                {
                    try
                    {
                        objReturn = regKey.GetValue(ValueName);
                    }
                    catch
                    {
                    }
                    finally
                    {
                        regKey = null;
                    }
                }
            }

            // A value missing from both paths returns RetDefault as given, which may be null. A
            // value that is found keeps its registry type, so callers cast to match.
            if (null == objReturn)
            {
                objReturn = RetDefault;
            }

            return objReturn;
        }

        /// <summary>
        /// Writes a value to the registry
        /// </summary>
        internal static void SetRegValue(RootNode Root, string KeyName, string ValueName, object Value)
        {
            // FixKey runs before anything else, so the write always targets the rewritten path.
            KeyName = FixKey(KeyName);

            if (null == Value)
            {
                return;
            }

            // Booleans are stored as integers: true becomes 1 and false 0. Convert.ToInt32 already
            // gives a non-negative value here, so Math.Abs leaves it unchanged.
            if (Value.GetType().Equals(typeof(bool)))
            {
                Value = Convert.ToInt32(Math.Abs(Convert.ToInt32(Value)));
            }

            // Colors are stored as the integer from ColorTranslator.ToWin32, which holds only red,
            // green and blue; alpha is lost.
            if (Value.GetType().Equals(typeof(Color)))
            {
                Value = ColorTranslator.ToWin32((Color)Value);
            }

            // Open it
            RegistryKey regKey = null;
            // CreateSubKey opens the key for writing and creates any missing part of the path. A
            // RootNode outside the four cases leaves regKey null, and nothing is written.
            switch (Root)
            {
                case RootNode.ClassesRoot:
                    regKey = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(KeyName);
                    break;

                case RootNode.CurrentConfig:
                    regKey = Microsoft.Win32.Registry.CurrentConfig.CreateSubKey(KeyName);
                    break;

                case RootNode.CurrentUser:
                    regKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(KeyName);
                    break;

                case RootNode.LocalMachine:
                    regKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(KeyName);
                    break;
            }

            // Set it
            if (null != regKey)
            {
                try
                {
                    // Exceptions from SetValue, such as access denied or an unsupported value
                    // type, are swallowed, so callers get no sign that the write failed.
                    regKey.SetValue(ValueName, Value);
                }
                catch
                {
                }
                finally
                {
                    regKey = null;
                }
            }
        }

        /// <summary>
        /// Collects all the subkeys
        /// </summary>
        internal static void EnumSubKeyNames(RegistryKey RootKey, ref ArrayList SubKeys)
        {
            string[] strName = null;
            string strSubKeyName = null;
            RegistryKey rkSubKey = null;

            // The list is created on first use and passed by ref, so every recursive call appends
            // to the same instance.
            if (null == SubKeys)
            {
                SubKeys = new ArrayList();
            }

            // Walks the tree depth-first and adds each child RegistryKey object, not its name,
            // before that child's own descendants. Example: a root with child A, which holds A1,
            // and a second child B yields A, A1, B.
            strName = RootKey.GetSubKeyNames();

            foreach (string sign in strName)
            {
                strSubKeyName = sign;
                rkSubKey = RootKey.OpenSubKey(strSubKeyName);
                SubKeys.Add(rkSubKey);
                EnumSubKeyNames(rkSubKey, ref SubKeys);
            }
        }

        /// <summary>
        /// Deletes a value in the registry
        /// </summary>
        internal static void DeleteValue(RootNode Root, string KeyName, string ValueName)
        {
            // FixKey returns null for a null key, so the null check below still catches a missing
            // key name.
            KeyName = FixKey(KeyName);

            RegistryKey regKey = null;

            if (null == KeyName)
            {
                return;
            }

            // CreateSubKey is used to get a writable handle, so a key that did not exist is
            // created before the value deletion is tried.
            switch (Root)
            {
                case RootNode.ClassesRoot:
                    regKey = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(KeyName);
                    break;

                case RootNode.CurrentConfig:
                    regKey = Microsoft.Win32.Registry.CurrentConfig.CreateSubKey(KeyName);
                    break;

                case RootNode.CurrentUser:
                    regKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(KeyName);
                    break;

                case RootNode.LocalMachine:
                    regKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(KeyName);
                    break;
            }

            if (null == regKey)
            {
                return;
            }

            // Deleting a value that does not exist throws, and the empty catch turns that into a
            // silent no-op.
            try
            {
                // Delete it
                regKey.DeleteValue(ValueName);
            }
            catch
            {
            }
            finally
            {
                regKey = null;
            }
        }

        /// <summary>
        /// Deletes a key
        /// </summary>
        internal static void DeleteKey(RootNode root, string keyName)
        {
            keyName = FixKey(keyName);

            if (null == keyName)
            {
                return;
            }

            // DeleteSubKey removes only a key that has no subkeys. A missing key, or one with
            // children, throws and is ignored, leaving the registry unchanged.
            try
            {
                switch (root)
                {
                    case RootNode.ClassesRoot:
                        Microsoft.Win32.Registry.ClassesRoot.DeleteSubKey(keyName);
                        break;

                    case RootNode.CurrentConfig:
                        Microsoft.Win32.Registry.CurrentConfig.DeleteSubKey(keyName);
                        break;

                    case RootNode.CurrentUser:
                        Microsoft.Win32.Registry.CurrentUser.DeleteSubKey(keyName);
                        break;

                    case RootNode.LocalMachine:
                        Microsoft.Win32.Registry.LocalMachine.DeleteSubKey(keyName);
                        break;
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// Gets the root node type from a string
        /// </summary>
        internal static RootNode RootNodeFromString(string node)
        {
            // Matches only the full hive names, ignoring case. Short forms such as "HKLM" and any
            // unknown text fall back to LocalMachine. Example: "hkey_current_user" upper-cases to
            // a match and gives CurrentUser. A null node throws.
            switch (node.ToUpper())
            {
                case "HKEY_CLASSES_ROOT":
                    return RootNode.ClassesRoot;
                case "HKEY_CURRENT_CONFIG":
                    return RootNode.CurrentConfig;
                case "HKEY_LOCAL_MACHINE":
                    return RootNode.LocalMachine;
                case "HKEY_CURRENT_USER":
                    return RootNode.CurrentUser;
            }

            // Default to local machine
            return RootNode.LocalMachine;
        }

        /// <summary>
        /// Whether the 64-bit check has yet to run
        /// </summary>
        private static bool m_IsFirst = true;

        /// <summary>
        /// Result of the 64-bit check
        /// </summary>
        private static bool m_IsWow64 = false;

        /// <summary>
        /// Registry base values
        /// </summary>
        public enum RootNode
        {
            /// <summary>
            /// Numbering starts at 1, so LocalMachine=1, CurrentUser=2, CurrentConfig=3 and
            /// ClassesRoot=4. The default value 0 matches no case in the switches above.
            /// </summary>
            LocalMachine = 1,
            CurrentUser,
            CurrentConfig,
            ClassesRoot
        }
    }
}
