/*
 * Registers the program in the local-machine hive at startup. Main creates HKLM\SOFTWARE\BrabeLioD
 * holding the install folder, then always calls IEbrowserFix, which adds a
 * FEATURE_BROWSER_EMULATION value for BrabeLio.exe. Each step writes only when its key or value is
 * missing, so repeat runs leave existing entries alone. Exceptions are caught and dropped or
 * printed, so a registry error such as denied write access to HKLM never stops the program.
 */
using System;
using System.Security.AccessControl;
using System.Security.Permissions;
using Microsoft.Win32;
using Microsoft.VisualBasic.CompilerServices;

namespace regset
{
    internal sealed class Module1
    {
        [STAThread]
        public static void Main()
        {
            RegistryKey rk = Registry.CurrentUser;
            try
            {
                // Registry paths are case-insensitive, so this full name and the paths below name
                // the same key.
                string strKeyName = Registry.LocalMachine.Name + "\\" + @"Software\BrabeLioD";
                // Opening for write returns null only when the key is absent, so Path is written
                // once and an existing key keeps its old Path. If write access is denied the call
                // throws, and the catch skips creation.
                if (Registry.LocalMachine.OpenSubKey(@"SOFTWARE\BrabeLioD", true) == null)
                {
                    // The new key gets an allow rule giving the Everyone account full control at
                    // creation time.
                    RegistrySecurity objUserRegSec = new RegistrySecurity();
                    RegistryAccessRule objUserRegAR = new RegistryAccessRule("Everyone", RegistryRights.FullControl, AccessControlType.Allow);
                    objUserRegSec.AddAccessRule(objUserRegAR);
                    RegistryKey objCUSKey = Registry.LocalMachine.CreateSubKey(@"SOFTWARE\BrabeLioD", RegistryKeyPermissionCheck.ReadWriteSubTree, objUserRegSec);
                    objCUSKey.SetValue("Path", AppDomain.CurrentDomain.BaseDirectory);
                    RegistryPermission objRegPerm = new RegistryPermission(RegistryPermissionAccess.AllAccess, strKeyName);
                    objRegPerm.Assert();
                }
            }
            catch (Exception ex)
            {
                // The error is recorded and cleared without being reported, so IEbrowserFix still
                // runs after a failure.
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
            IEbrowserFix();
        }

        private static void IEbrowserFix()
        {
            try
            {
                bool bits64 = Environment.Is64BitOperatingSystem;
                RegistryKey objRegSubKey;
                string strKey = "";
                // On a 64-bit OS the Wow6432Node path is named explicitly, reaching the 32-bit
                // view of the key.
                if (bits64)
                {
                    strKey = @"SOFTWARE\Wow6432Node\Microsoft\Internet Explorer\MAIN\FeatureControl\FEATURE_BROWSER_EMULATION";
                }
                else
                {
                    strKey = @"SOFTWARE\Microsoft\Internet Explorer\MAIN\FeatureControl\FEATURE_BROWSER_EMULATION";
                }
                // Opened read-only to test for an existing value. Creation is tried only if the
                // key is absent.
                objRegSubKey = Registry.LocalMachine.OpenSubKey(strKey);
                if (objRegSubKey == null)
                {
                    objRegSubKey = Registry.LocalMachine.CreateSubKey(strKey);
                }
                if (objRegSubKey != null)
                {
                    var args = Environment.GetCommandLineArgs();
                    string strAppName = "BrabeLio.exe";
                    object oRetVal = objRegSubKey.GetValue(strAppName);
                    // Only a missing value is written, so a value already set by an earlier run or
                    // by hand is kept.
                    if (oRetVal == null)
                    {
                        objRegSubKey = Registry.LocalMachine.OpenSubKey(strKey, true);
                        // CreateSubKey opens the existing key with write access. Because the
                        // result is held as object, the calls below go through late binding.
                        object objCreatedSubKey = Registry.LocalMachine.CreateSubKey(strKey, RegistryKeyPermissionCheck.ReadWriteSubTree);
                        Version OSVer = Environment.OSVersion.Version;
                        object[] setValueArgs;
                        bool[] copyBack;
                        // The OS version picks the DWORD written: 6.1 gets 9000, 6.2 gets 10000,
                        // 5.1 gets 8000. Any other version writes nothing, but the key is still
                        // closed.
                        if (OSVer.Major == 6 && OSVer.Minor == 1)
                        {
                            setValueArgs = new object[] { strAppName, 9000, RegistryValueKind.DWord };
                            copyBack = new bool[] { true, false, false };
                            NewLateBinding.LateCall(objCreatedSubKey, null, "SetValue", setValueArgs, null, null, copyBack, true);
                            // If the late-bound call hands the first argument back, it is
                            // converted into strAppName; the name written does not change.
                            if (copyBack[0])
                            {
                                strAppName = (string)Conversions.ChangeType(setValueArgs[0], typeof(string));
                            }
                        }
                        else if (OSVer.Major == 6 && OSVer.Minor == 2)
                        {
                            setValueArgs = new object[] { strAppName, 10000, RegistryValueKind.DWord };
                            copyBack = new bool[] { true, false, false };
                            NewLateBinding.LateCall(objCreatedSubKey, null, "SetValue", setValueArgs, null, null, copyBack, true);
                            if (copyBack[0])
                            {
                                strAppName = (string)Conversions.ChangeType(setValueArgs[0], typeof(string));
                            }
                        }
                        else if (OSVer.Major == 5 && OSVer.Minor == 1)
                        {
                            setValueArgs = new object[] { strAppName, 8000, RegistryValueKind.DWord };
                            copyBack = new bool[] { true, false, false };
                            NewLateBinding.LateCall(objCreatedSubKey, null, "SetValue", setValueArgs, null, null, copyBack, true);
                            if (copyBack[0])
                            {
                                strAppName = (string)Conversions.ChangeType(setValueArgs[0], typeof(string));
                            }
                        }
                        // Closes only the writable handle from CreateSubKey.
                        NewLateBinding.LateCall(objCreatedSubKey, null, "Close", new object[0], null, null, null, true);
                    }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                // Unlike Main, failures here are printed to the console.
                Console.WriteLine(ex.ToString());
                ProjectData.ClearProjectError();
            }
        }
    }
}
