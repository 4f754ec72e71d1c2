/*
 * Reads each Metadata marker on the Name property, sets its label, and prints its three switches
 * along with that label.
 */
using System;
using Annotations;

class Program
{
	[Metadata]
	public string Name { get; set; }

	static void Main()
	{
		foreach (MetadataAttribute mark in typeof(Program).GetProperty("Name").GetCustomAttributes(typeof(MetadataAttribute), false))
		{
			// The label is set before printing, so the output shows it rather than the starting
			// value.
			mark.SetLabel("Kundenname");
			Console.WriteLine($"Visible={mark.GetVisible()} Editable={mark.GetEditable()} Searchable={mark.GetSearchable()} Label={mark.GetLabel()}");
		}
	}
}
