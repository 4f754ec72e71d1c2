/*
 * Reads the settings attribute placed on Program, sets its feature to renaming, and prints four of
 * its settings.
 */
using System;
using elsaVik;

[ObfuscationSettings]
class Program {
    static void Main() {
        // Passing false skips inherited attributes, so only those applied directly to Program are
        // returned.
        foreach (ObfuscationSettingsAttribute mark in typeof(Program).GetCustomAttributes(typeof(ObfuscationSettingsAttribute), false)) {
            mark.SetFeature("renaming");
            Console.WriteLine($"Exclude={mark.GetExclude()} StripAfterObfuscation={mark.GetStripAfterObfuscation()} ApplyToMembers={mark.GetApplyToMembers()} Feature={mark.GetFeature()}");
        }
    }
}
