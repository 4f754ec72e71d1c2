using System;

namespace elsaVik {
    /// <summary>
    /// Allowed on the assembly and on nearly every kind of type, member and parameter; it may be
    /// repeated on one target and is not passed on to derived classes.
    /// </summary>
    [AttributeUsage(AttributeTargets.Assembly | AttributeTargets.Class | AttributeTargets.Struct | AttributeTargets.Enum | AttributeTargets.Method | AttributeTargets.Property | AttributeTargets.Field | AttributeTargets.Event | AttributeTargets.Interface | AttributeTargets.Parameter | AttributeTargets.Delegate, AllowMultiple = true, Inherited = false)]
    [System.Runtime.InteropServices.ComVisible(true)]
    internal sealed class ObfuscationSettingsAttribute : Attribute {
        /// <summary>
        /// Starts as true; each instance keeps this value until the matching Set method changes it.
        /// </summary>
        bool stripAfterObfuscation = true;

        public bool GetStripAfterObfuscation() => stripAfterObfuscation;

        public void SetStripAfterObfuscation(bool value) => stripAfterObfuscation = value;

        /// <summary>
        /// Also starts as true, independent of the other flags.
        /// </summary>
        bool exclude = true;

        public bool GetExclude() => exclude;

        public void SetExclude(bool value) => exclude = value;

        /// <summary>
        /// Starts empty rather than null; the setter stores any value, null included.
        /// </summary>
        string feature = "";

        public string GetFeature() => feature;

        public void SetFeature(string value) => feature = value;

        /// <summary>
        /// Starts as true, like both other flags.
        /// </summary>
        bool applyToMembers = true;

        public bool GetApplyToMembers() => applyToMembers;

        public void SetApplyToMembers(bool value) => applyToMembers = value;

    }
}
