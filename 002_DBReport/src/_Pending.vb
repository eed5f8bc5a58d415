' SCRATCH: placeholders so the build gets through while the real code is written. Each piece is removed when its real file lands.
