/*
 * Attribute that carries visible, editable and searchable flags plus a label, read and written
 * through getter and setter methods.
 */
using System;

namespace Annotations
{
	/// <summary>
	/// Several instances may sit on one target, and derived types or overriding members do not
	/// inherit them.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(true)]
	[AttributeUsage(AttributeTargets.Assembly | AttributeTargets.Class | AttributeTargets.Struct | AttributeTargets.Enum | AttributeTargets.Method | AttributeTargets.Property | AttributeTargets.Field | AttributeTargets.Event | AttributeTargets.Interface | AttributeTargets.Parameter | AttributeTargets.Delegate, AllowMultiple =true, Inherited=false)]
	internal sealed class MetadataAttribute : Attribute
	{
		/// <summary>
		/// Each flag starts true, and attribute syntax cannot call these setter methods, so applied
		/// instances keep these defaults.
		/// </summary>
		private bool visible = true;
		public bool GetVisible() => visible;
		public void SetVisible(bool value) => visible = value;

		private bool editable = true;
		public bool GetEditable() => editable;
		public void SetEditable(bool value) => editable = value;

		private bool searchable = true;
		public bool GetSearchable() => searchable;
		public void SetSearchable(bool value) => searchable = value;
		/// <summary>
		/// SetLabel stores any value it receives, null included, without checks.
		/// </summary>
		private string label = "";
		public string GetLabel() => label;
		public void SetLabel(string value) => label = value;
	}
}
