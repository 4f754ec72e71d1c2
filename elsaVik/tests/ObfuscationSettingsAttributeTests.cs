using System.Linq;
using Xunit;

namespace elsaVik.Tests {
    public class ObfuscationSettingsAttributeTests {
        [ObfuscationSettings, ObfuscationSettings]
        class Marked {
            [ObfuscationSettings]
            public virtual void Run() { }
        }

        class Derived : Marked {
            public override void Run() { }
        }

        [Fact]
        public void ReadsSeveralInstancesWithDefaultsAndSetsOneOnly() {
            var marks = typeof(Marked).GetCustomAttributes(typeof(ObfuscationSettingsAttribute), false)
                .Cast<ObfuscationSettingsAttribute>().ToArray();
            Assert.Equal(2, marks.Length);
            Assert.True(marks[0].GetStripAfterObfuscation());
            Assert.True(marks[0].GetExclude());
            Assert.True(marks[0].GetApplyToMembers());
            Assert.Equal("", marks[0].GetFeature());

            marks[0].SetExclude(false);
            marks[0].SetStripAfterObfuscation(false);
            marks[0].SetApplyToMembers(false);
            marks[0].SetFeature("renaming");
            Assert.False(marks[0].GetExclude());
            Assert.False(marks[0].GetStripAfterObfuscation());
            Assert.False(marks[0].GetApplyToMembers());
            Assert.Equal("renaming", marks[0].GetFeature());
            // The second instance keeps its defaults because each instance holds its own fields.
            Assert.True(marks[1].GetExclude());
            Assert.Equal("", marks[1].GetFeature());

            // This is the positive control: the base method reports its single marker.
            Assert.Single(typeof(Marked).GetMethod("Run").GetCustomAttributes(typeof(ObfuscationSettingsAttribute), true));
            Assert.Empty(typeof(Derived).GetCustomAttributes(typeof(ObfuscationSettingsAttribute), true));
            Assert.Empty(typeof(Derived).GetMethod("Run").GetCustomAttributes(typeof(ObfuscationSettingsAttribute), true));
        }
    }
}
