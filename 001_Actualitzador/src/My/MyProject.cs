/*
 * Holds one MyComputer instance, created once when the class first loads.
 */
namespace Actualitzador.My {
    internal static class MyProject {
        internal static readonly MyComputer Computer = new MyComputer();
    }
}
