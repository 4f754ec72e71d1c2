using System;

namespace Annotations
{
	[System.Runtime.InteropServices.ComVisibleAttribute(true)]
	[System.AttributeUsage(System.AttributeTargets.Assembly | System.AttributeTargets.Class | System.AttributeTargets.Struct | System.AttributeTargets.Enum | System.AttributeTargets.Method | System.AttributeTargets.Property | System.AttributeTargets.Field | System.AttributeTargets.Event | System.AttributeTargets.Interface | System.AttributeTargets.Parameter | System.AttributeTargets.Delegate, AllowMultiple =true, Inherited=false)]
	internal sealed class MetadataAttribute : System.Attribute
	{
		private bool visible = true;
		public bool GetVisible() => visible;
		public void SetVisible(bool e) => visible = e;

		private bool editable = true;
		public bool GetEditable() => editable;
		public void SetEditable(bool e) => editable = e;

		private bool searchable = true;
		public bool GetSearchable() => searchable;
		public void SetSearchable(bool e) => searchable = e;
		private string label = "";
		public string GetLabel() => label;
		public void SetLabel(string e) => label = e;
	}
}
