/*
 * Tests the Metadata marker through reflection: two instances on one property, their starting
 * values, setters that change one instance only, and no marker on an overriding property.
 */
using System.Linq;
using Xunit;

namespace Annotations.Tests
{
	public class MetadataAttributeTests
	{
		class Customer
		{
			[Metadata, Metadata]
			public virtual string Name { get; set; }
		}

		class Supplier : Customer
		{
			public override string Name { get; set; }
		}

		[Fact]
		public void ReadsSeveralInstancesWithDefaultsAndSetsOneOnly()
		{
			var marks = typeof(Customer).GetProperty("Name").GetCustomAttributes(typeof(MetadataAttribute), false)
				.Cast<MetadataAttribute>().ToArray();
			Assert.Equal(2, marks.Length);
			Assert.True(marks[0].GetVisible());
			Assert.True(marks[0].GetEditable());
			Assert.True(marks[0].GetSearchable());
			Assert.Equal("", marks[0].GetLabel());

			marks[0].SetVisible(false);
			marks[0].SetEditable(false);
			marks[0].SetSearchable(false);
			marks[0].SetLabel("Kundenname");
			Assert.False(marks[0].GetVisible());
			Assert.False(marks[0].GetEditable());
			Assert.False(marks[0].GetSearchable());
			Assert.Equal("Kundenname", marks[0].GetLabel());
			// The second instance keeps its defaults, so each instance holds its own state.
			Assert.True(marks[1].GetVisible());
			Assert.Equal("", marks[1].GetLabel());

			// Even when inherited markers are requested, the override reports none.
			Assert.Empty(typeof(Supplier).GetProperty("Name").GetCustomAttributes(typeof(MetadataAttribute), true));
		}
	}
}
