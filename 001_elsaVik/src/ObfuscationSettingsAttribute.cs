using System;

namespace elsaVik {
    /// <summary>
    /// One element can carry several instances, each with its own settings. Inherited = false keeps
    /// derived types and overriding members from picking the marker up.
    /// </summary>
    [AttributeUsage(AttributeTargets.Assembly | AttributeTargets.Class | AttributeTargets.Struct | AttributeTargets.Enum | AttributeTargets.Method | AttributeTargets.Property | AttributeTargets.Field | AttributeTargets.Event | AttributeTargets.Interface | AttributeTargets.Parameter | AttributeTargets.Delegate, AllowMultiple = true, Inherited = false)]
    [System.Runtime.InteropServices.ComVisible(true)]
    internal sealed class ObfuscationSettingsAttribute : Attribute {
        /// <summary>
        /// All three switches start true, so an unchanged instance has every one on.
        /// </summary>
        bool stripAfterObfuscation = true;

        [System.Runtime.CompilerServices.SpecialName]
        public bool GetStripAfterObfuscation() => stripAfterObfuscation;

        [System.Runtime.CompilerServices.SpecialName]
        public void SetStripAfterObfuscation(bool s) => stripAfterObfuscation = s;

        bool exclude = true;

        [System.Runtime.CompilerServices.SpecialName]
        public bool GetExclude() => exclude;

        [System.Runtime.CompilerServices.SpecialName]
        public void SetExclude(bool s) => exclude = s;

        /// <summary>
        /// Starts empty rather than null. SetFeature stores whatever it is given, null included.
        /// </summary>
        string feature = "";

        [System.Runtime.CompilerServices.SpecialName]
        public string GetFeature() => feature;

        [System.Runtime.CompilerServices.SpecialName]
        public void SetFeature(string s) => feature = s;

        bool applyToMembers = true;

        [System.Runtime.CompilerServices.SpecialName]
        public bool GetApplyToMembers() => applyToMembers;

        [System.Runtime.CompilerServices.SpecialName]
        public void SetApplyToMembers(bool s) => applyToMembers = s;

    }
}
