namespace LearnhelperFileExtension.My {
    
    // The My object of the registrar: Computer gives the registry that Module1 writes.
    internal static class MyProject {
        
        private static readonly MyComputer computer = new MyComputer();
        
        internal static MyComputer Computer {
            get { return computer; }
        }
    }
}
