/*
 * Returns an enum value's Description attribute text, or its name when there is no attribute.
 */
using System;
using System.ComponentModel;
using System.Linq;

namespace ElectronicLocks.Cli.Wcf.Utility
{
    public static class EnumExtensionMethods
    {
        public static string GetDescription(this System.Enum genericEnum)
        {
            // When a value matches no named member, such as an undefined number, GetMember finds
            // nothing and the ToString text is returned.
            var info = genericEnum.GetType().GetMember(genericEnum.ToString());

            if (!info.Any())
                return genericEnum.ToString();

            var description = info
                .First()
                .GetCustomAttributes(typeof(DescriptionAttribute), false);

            if (description.Any())
                return ((DescriptionAttribute)description.ElementAt(0)).Description;

            return genericEnum.ToString();
        }
    }
}
