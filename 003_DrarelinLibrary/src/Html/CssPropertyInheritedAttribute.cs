/*
 * Declares an attribute with no fields or arguments, so it only marks what it is applied to.
 */
namespace Drarelin.Library.Html {
	public class CssPropertyInheritedAttribute : System.Attribute {
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public CssPropertyInheritedAttribute() {
		}
	}
}
